Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    'Risorse di EasyZLINK1 (My\Resources\Resources.resx, nome nel manifest EasyZLINK1.Resources)
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("EasyZLINK1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property analogicaInput() As String
            Get
                Return ResourceManager.GetString("analogicaInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property analogicaOutput() As String
            Get
                Return ResourceManager.GetString("analogicaOutput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bootloader() As String
            Get
                Return ResourceManager.GetString("bootloader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bridge1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bridge1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bridgeMaster() As String
            Get
                Return ResourceManager.GetString("bridgeMaster", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bridgeSlave() As String
            Get
                Return ResourceManager.GetString("bridgeSlave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConnessoaZ() As String
            Get
                Return ResourceManager.GetString("ConnessoaZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property digitaliInput() As String
            Get
                Return ResourceManager.GetString("digitaliInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property digitaliOutput() As String
            Get
                Return ResourceManager.GetString("digitaliOutput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dip_generic_off() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dip_generic_off", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dip_generic_on() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dip_generic_on", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ErrLoadFile() As String
            Get
                Return ResourceManager.GetString("ErrLoadFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Errore() As String
            Get
                Return ResourceManager.GetString("Errore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrSaveFile() As String
            Get
                Return ResourceManager.GetString("ErrSaveFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property funzBridge() As String
            Get
                Return ResourceManager.GetString("funzBridge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property funzRemote() As String
            Get
                Return ResourceManager.GetString("funzRemote", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FWAssente() As String
            Get
                Return ResourceManager.GetString("FWAssente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HexFail() As String
            Get
                Return ResourceManager.GetString("HexFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HexSuccess() As String
            Get
                Return ResourceManager.GetString("HexSuccess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NonConnessoaZ() As String
            Get
                Return ResourceManager.GetString("NonConnessoaZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NonTrovatoZ() As String
            Get
                Return ResourceManager.GetString("NonTrovatoZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadErr() As String
            Get
                Return ResourceManager.GetString("ReadErr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property remote1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("remote1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property remoteMaster() As String
            Get
                Return ResourceManager.GetString("remoteMaster", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property remoteSlave() As String
            Get
                Return ResourceManager.GetString("remoteSlave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelLoadFile() As String
            Get
                Return ResourceManager.GetString("SelLoadFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelSaveFile() As String
            Get
                Return ResourceManager.GetString("SelSaveFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StConnesso() As String
            Get
                Return ResourceManager.GetString("StConnesso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StNonConnesso() As String
            Get
                Return ResourceManager.GetString("StNonConnesso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateFail() As String
            Get
                Return ResourceManager.GetString("UpdateFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateOk() As String
            Get
                Return ResourceManager.GetString("UpdateOk", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateWarn() As String
            Get
                Return ResourceManager.GetString("UpdateWarn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvioOk() As String
            Get
                Return ResourceManager.GetString("InvioOk", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LetturaOk() As String
            Get
                Return ResourceManager.GetString("LetturaOk", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
