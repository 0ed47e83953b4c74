' Loads and holds one module type's definition. The main INI's modules section names a module
' file, and that file supplies the register file, the dip-switch layouts for baud rate and
' address, the supported baud rates with their switch codes, two pictures, and the read and write
' registers. Initialize is the only place fields are set, because the constructor is private;
' after that the members only read. List and dip-switch properties return new objects built from
' the stored ones, so adding or removing items on what a caller gets leaves the definition
' unchanged. Lookups scan in stored order and return the first match.
Imports System.Drawing
Imports System.Collections.Generic
Public Class clsModuleIni
    Private _name As String
    Private _pathModule As String
    Private _pathRegisters As String
    Private _pathRegk As String
    Private _pexe As String
    Private _imageNormal As Image
    Private _imageSmall As Image
    Private _dipSwitchBaudRate As New DipSwitch
    Private _dipSwitchAddress As New DipSwitch
    Private _listBaudRates As New List(Of BaudRate)
    Private _listRegisterRead As New List(Of RegisterReadIni)
    Private _listRegisterWrite As New List(Of RegisterWriteIni)

    Public ReadOnly Property Name As String
        Get
            Return _name
        End Get
    End Property
    Public ReadOnly Property ImageNormal As Image
        Get
            Return _imageNormal
        End Get
    End Property
    Public ReadOnly Property ImageSmall As Image
        Get
            Return _imageSmall
        End Get
    End Property
    Public ReadOnly Property RegK As String
        Get
            Return _pathRegk
        End Get
    End Property
    Public ReadOnly Property Pexe As String
        Get
            Return _pexe
        End Get
    End Property
    Public ReadOnly Property DipSwitchBaudRate As DipSwitch
        Get
            Return New DipSwitch(_dipSwitchBaudRate)
        End Get
    End Property
    Public ReadOnly Property DipSwitchAddress As DipSwitch
        Get
            Return New DipSwitch(_dipSwitchAddress)
        End Get
    End Property
    Public ReadOnly Property ListBaudRates As List(Of BaudRate)
        Get
            Return New List(Of BaudRate)(_listBaudRates)
        End Get
    End Property
    Public ReadOnly Property ListRegisterRead As List(Of RegisterReadIni)
        Get
            Return New List(Of RegisterReadIni)(_listRegisterRead)
        End Get
    End Property
    Public ReadOnly Property ListRegisterWrite As List(Of RegisterWriteIni)
        Get
            Return New List(Of RegisterWriteIni)(_listRegisterWrite)
        End Get
    End Property

    ''' <summary>
    ''' Returns True on the first rate whose Rate equals the argument; ResyncBus uses this to drop
    ''' modules that cannot run at the master's rate.
    ''' </summary>
    Public Function HasBaudRate(baudRate As Integer) As Boolean
        For Each rate As BaudRate In _listBaudRates
            If rate.Rate = baudRate Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns 0 when the rate is not listed, which cannot be told apart from a listed rate whose
    ''' switch code is 0; call HasBaudRate first when that matters.
    ''' </summary>
    Public Function GetBaudRateSwitchCode(baudRate As Integer) As Integer
        For Each rate As BaudRate In _listBaudRates
            If rate.Rate = baudRate Then
                Return rate.SwitchCode
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Names come out in the order the register keys were read, so an index into this list matches
    ''' the same index in ListRegisterRead.
    ''' </summary>
    Public Function GetListRegisterReadNames() As List(Of String)
        Dim names As New List(Of String)
        For Each regRead In _listRegisterRead
            names.Add(regRead.Name)
        Next
        Return names
    End Function

    Public Function GetListRegisterWriteNames() As List(Of String)
        Dim names As New List(Of String)
        For Each regWrite In _listRegisterWrite
            names.Add(regWrite.Name)
        Next
        Return names
    End Function

    ''' <summary>
    ''' Returns Nothing when no read register has that name; if two share a name, the one loaded
    ''' first is returned.
    ''' </summary>
    Public Function GetRegisterReadIni(ByVal Name As String) As RegisterReadIni
        For Each regRead In _listRegisterRead
            If regRead.Name = Name Then Return regRead
        Next
        Return Nothing
    End Function

    Public Function GetRegisterWriteIni(ByVal Name As String) As RegisterWriteIni
        For Each regWrite In _listRegisterWrite
            If regWrite.Name = Name Then Return regWrite
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Private so that instances only come from Initialize.
    ''' </summary>
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Builds the entry for a key of the "MODULES LIST" section. Any exception is swallowed and
    ''' the object is returned with whatever was loaded up to that point, and its pictures. Name is
    ''' always set because it is assigned first, so the module is still found by name.
    ''' </summary>
    Public Shared Function Initialize(name As String) As clsModuleIni
        Dim retVal As New clsModuleIni
        Try
            retVal._name = name
            ' The value stored under the module's name in the main INI is a path relative to
            ' pathExe, and every later read in this method comes from that module file.
            retVal._pathModule = IO.Path.Combine(pathExe, clsINI.INI_LEGGI(pathFileIni, sezModules, name, ""))
            retVal._pathRegk = clsINI.INI_LEGGI(retVal._pathModule, sezModuleMain, keyModuleRegk, "")
            retVal._pexe = clsINI.INI_LEGGI(retVal._pathModule, sezModuleMain, keyModulePexe, "")

            Dim info As String = clsINI.INI_LEGGI(retVal._pathModule, sezModuleMain, keyModuleDipSwitchBaudRate, "")
            Dim vInfo() As String
            ' The value is expected as "bits,start": "4,0" gives NumBits 4 and StartBit 0. A part
            ' that does not parse becomes 0, while a value with no comma makes vInfo(1) throw, and
            ' the outer Catch ends loading there.
            If info.Length > 0 Then
                vInfo = info.Split(","c)
                Integer.TryParse(vInfo(0), retVal._dipSwitchBaudRate.NumBits)
                Integer.TryParse(vInfo(1), retVal._dipSwitchBaudRate.StartBit)
            End If

            info = clsINI.INI_LEGGI(retVal._pathModule, sezModuleMain, keyModuleDipSwitchAddress, "")
            If info.Length > 0 Then
                vInfo = info.Split(","c)
                Integer.TryParse(vInfo(0), retVal._dipSwitchAddress.NumBits)
                Integer.TryParse(vInfo(1), retVal._dipSwitchAddress.StartBit)
            End If

            info = clsINI.INI_LEGGI(retVal._pathModule, sezModuleMain, keyModuleBaudRates, "")
            If info.Length > 0 Then
                ' Values are read as rate,code pairs, so "9600,1,19200,2" gives (9600,1) and
                ' (19200,2); with an odd count, vInfo(i + 1) throws on the last step after the
                ' earlier pairs are added, and the registers are then never loaded.
                vInfo = info.Split(","c)
                For i = 0 To vInfo.Length - 1 Step 2
                    Dim rate As New BaudRate
                    Integer.TryParse(vInfo(i), rate.Rate)
                    Integer.TryParse(vInfo(i + 1), rate.SwitchCode)
                    retVal._listBaudRates.Add(rate)
                Next
            End If

            ' Image paths are relative to pathExe; a missing or unreadable file falls back to the
            ' resource picture without stopping the load.
            info = IO.Path.Combine(pathExe, clsINI.INI_LEGGI(retVal._pathModule, sezModuleMain, keyModuleImagePathList, ""))
            Try
                retVal._imageSmall = Image.FromFile(info)
            Catch ex As Exception
                retVal._imageSmall = My.Resources.annulla_trasp
            End Try

            info = IO.Path.Combine(pathExe, clsINI.INI_LEGGI(retVal._pathModule, sezModuleMain, keyModuleImagePathBus, ""))
            Try
                retVal._imageNormal = Image.FromFile(info)
            Catch ex As Exception
                retVal._imageNormal = My.Resources.annulla_trasp
            End Try

            retVal._pathRegisters = IO.Path.Combine(pathExe, clsINI.INI_LEGGI(retVal._pathModule, sezModuleMain, keyModuleRegPath, ""))
            Dim vRegisters() As String
            ' Each entry returned by the two-argument INI_LEGGI call is used as a key of the
            ' register section: the key becomes the register's name and its value is passed to
            ' Init.
            vRegisters = clsINI.INI_LEGGI(retVal._pathRegisters, sezRegisters)
            For i = 0 To vRegisters.Length - 1
                info = clsINI.INI_LEGGI(retVal._pathRegisters, sezRegisters, vRegisters(i), "")
                Dim newReg As New RegisterReadIni
                newReg.Init(vRegisters(i), info)
                retVal._listRegisterRead.Add(newReg)
            Next
            ' Write registers come from their own section of the same register file and are read
            ' the same way.
            vRegisters = clsINI.INI_LEGGI(retVal._pathRegisters, sezRegistersW)
            For i = 0 To vRegisters.Length - 1
                info = clsINI.INI_LEGGI(retVal._pathRegisters, sezRegistersW, vRegisters(i), "")
                Dim newReg As New RegisterWriteIni
                newReg.Init(vRegisters(i), info)
                retVal._listRegisterWrite.Add(newReg)
            Next
        Catch ex As Exception
            ' Loading stopped before the pictures: they fall back as for a missing image file, so
            ' the module still shows in the lists and on the buses.
            If retVal._imageSmall Is Nothing Then retVal._imageSmall = My.Resources.annulla_trasp
            If retVal._imageNormal Is Nothing Then retVal._imageNormal = My.Resources.annulla_trasp
        End Try

        Return retVal
    End Function
End Class
