''' <summary>
''' Pairs a module definition, found by name in the shared definition registry, with the bus address
''' it sits at, and converts to and from the "name,address" text that encode writes and the string
''' constructor splits.
''' </summary>
Public Class clsModule
    Private _address As Integer = 0
    Private _moduleIni As clsModuleIni
    Public ReadOnly Property Name As String
        Get
            Return _moduleIni.Name
        End Get
    End Property
    Public ReadOnly Property ModuleIni As clsModuleIni
        Get
            Return _moduleIni
        End Get
    End Property

    Public Property Address As Integer
        Get
            Return _address
        End Get
        Set(value As Integer)
            _address = value
        End Set
    End Property
    Public Sub New(combinedString As String)
        ' The text needs at least two comma-separated parts, or vItem(1) raises
        ' IndexOutOfRangeException; a non-numeric address makes CInt raise.
        Dim vItem As String() = combinedString.Split(","c)
        _moduleIni = clsModuleIniList.GetItemByName(vItem(0))
        _address = CInt(vItem(1))
    End Sub
    Public Sub New(ByRef moduleIni As clsModuleIni, address As Integer)
        Me._moduleIni = moduleIni
        Me._address = address
    End Sub
    Public Function encode() As String
        Return String.Format("{0},{1}", _moduleIni.Name, _address)
    End Function
    Private Sub New()
    End Sub
End Class
