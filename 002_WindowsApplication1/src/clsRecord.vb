' Converts one configured reading between three forms: its fields, a semicolon text line (encode
' and InitializeByString), and a 13-register Modbus record (GetModbusRecord and
' SetFromModbusRecord). A record is tied to its module by nomeModulo, built as name, sepAddr and
' address. Initialize, InitializeRegModule, InitializeByString and the copy constructor fill the
' private register list; SetFromModbusRecord does not. RegisterReadIni and RegisterWriteIni parse
' comma-separated ini values into register descriptions.
Imports System.Math
Imports System.Text
Imports WindowsApplication1.globals

Public Class clsLettura
    Public nomeModulo As String = ""
    Public nome As String = ""
    Public unitaMisura As String = ""
    Public nomeRegistro As String = ""
    Public tipoRegistro As Integer
    Public regAddr As Integer
    Public tipoDato As Integer

    Public tipoScalaIsFloat As Boolean
    Public tipoOffsetIsFloat As Boolean
    Public mediaOn As Boolean = False
    Public offset As Single = 0.0
    Public scale As Single = 1.0
    Public nCifre As Integer
    Public logicaInvertita As Boolean = False
    Public visualizza As Boolean = True

    ''' <summary>
    ''' Separator between module name and address inside nomeModulo; GetModuleAddress and
    ''' InitializeByString split on it, so it must not occur in a module name.
    ''' </summary>
    Private Const sepAddr As String = " ADDR = "

    Public Enum EnumFunzioniModbus
        CoilRegister = 0
        InputRegister = 1
        StatusRegister = 2
        HoldingRegister = 3
    End Enum

    Public Enum EnumTipiDatoS401numero
        IntegerType = 0
        LongMSWType
        LongLSWType
        FloatMSWType
        FloatLSWType
    End Enum

    Public Shared ReadOnly Property LogicStartAddress As Integer
        Get
            Return 100
        End Get
    End Property

    ''' <summary>
    ''' Record size in 16-bit registers: indexes 0 to 12, matching the layout described in
    ''' GetModbusRecord.
    ''' </summary>
    Public Shared ReadOnly Property RecordLenght As Integer
        Get
            Return 13
        End Get
    End Property

    Dim _listRegisterRead As List(Of RegisterReadIni)
    ''' <summary>
    ''' Hands out a copy, so callers can change the returned list without touching this record's own
    ''' list.
    ''' </summary>
    Public ReadOnly Property ListRegisterRead As List(Of RegisterReadIni)
        Get
            Return New List(Of RegisterReadIni)(_listRegisterRead)
        End Get
    End Property

    Public ReadOnly Property ListRegisterNames As List(Of String)
        Get
            Dim list As List(Of String) = New List(Of String)
            For Each register In _listRegisterRead
                list.Add(register.Name)
            Next
            Return list
        End Get
    End Property

    ''' <summary>
    ''' True for every tipoRegistro except HoldingRegister and StatusRegister, so CoilRegister and
    ''' InputRegister both count as boolean here.
    ''' </summary>
    Public ReadOnly Property IsBoolean As Boolean
        Get
            If (tipoRegistro = EnumFunzioniModbus.HoldingRegister) Or (tipoRegistro = EnumFunzioniModbus.StatusRegister) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Copies every public field but not the register list, which the copy constructor sets
    ''' separately.
    ''' </summary>
    Public Sub Clone(source As clsLettura)
        nome = source.nome
        unitaMisura = source.unitaMisura
        nomeModulo = source.nomeModulo
        nomeRegistro = source.nomeRegistro
        tipoRegistro = source.tipoRegistro
        regAddr = source.regAddr
        tipoDato = source.tipoDato
        tipoScalaIsFloat = source.tipoScalaIsFloat
        tipoOffsetIsFloat = source.tipoOffsetIsFloat
        mediaOn = source.mediaOn
        offset = source.offset
        scale = source.scale
        visualizza = source.visualizza
        nCifre = source.nCifre
        logicaInvertita = source.logicaInvertita
    End Sub

    Private Sub New()
    End Sub

    Public Sub New(source As clsLettura)
        _listRegisterRead = source.ListRegisterRead
        Me.Clone(source)
    End Sub

    ''' <summary>
    ''' Writes a comma as decimal separator, so 1.5 is stored as "1,5" whatever the current culture
    ''' formats.
    ''' </summary>
    Private Function num2str(ByRef v As Single) As String
        Dim stmp As String

        stmp = String.Format("{0}", v)
        If stmp.Contains(".") Then
            stmp = stmp.Replace(".", ",")
        End If

        num2str = stmp

    End Function

    ''' <summary>
    ''' Turns the stored comma back into the current culture's separator before the implicit
    ''' String-to-Single conversion, so "1,5" reads as 1.5 under any culture.
    ''' </summary>
    Private Function str2num(ByRef stmp As String) As Single
        Dim v As Single

        stmp = stmp.Replace(",", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
        v = stmp

        str2num = v

    End Function

    ''' <summary>
    ''' Fifteen fields separated by semicolons, in the exact order InitializeByString reads them;
    ''' booleans come out as True or False, which CBool reads back.
    ''' </summary>
    Public Function encode() As String
        encode = (String.Format("{0};{1};{2};{3};", nome, unitaMisura, nomeModulo, nomeRegistro) &
                  String.Format("{0};{1};{2};{3};", tipoRegistro, regAddr, tipoDato, tipoScalaIsFloat)) _
                 & String.Format("{0};{1};{2};{3};", tipoOffsetIsFloat, mediaOn, num2str(offset), num2str(scale)) _
                 & String.Format("{0};{1};{2}", nCifre, logicaInvertita, visualizza)

    End Function

    ''' <summary>
    ''' Returns Nothing if any access to the module or register description throws.
    ''' </summary>
    Public Shared Function Initialize(ByRef readRegisterIni As RegisterReadIni, modulo As clsModule) As clsLettura
        Try
            Dim record As clsLettura = New clsLettura()
            record._listRegisterRead = modulo.ModuleIni.ListRegisterRead
            record.nomeModulo = record.CreateNomeModulo(modulo.Name, modulo.Address)
            record.nomeRegistro = readRegisterIni.Name
            record.tipoRegistro = readRegisterIni.RegType
            record.tipoDato = readRegisterIni.DataType
            record.regAddr = readRegisterIni.Address
            'defaults
            record.nome = readRegisterIni.Name
            record.mediaOn = False
            record.nCifre = 0
            record.offset = 0
            record.scale = 1
            record.unitaMisura = ""
            record.tipoOffsetIsFloat = False
            record.tipoScalaIsFloat = False
            record.logicaInvertita = False
            Return record
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Any missing token, failed conversion or missing sepAddr throws, and the catch turns it into
    ''' Nothing.
    ''' </summary>
    Public Shared Function InitializeByString(s As String) As clsLettura
        Try
            Dim record As clsLettura = New clsLettura()
            Dim tokens() As String
            tokens = s.Split(";")
            record.nome = tokens(0)
            record.unitaMisura = tokens(1)
            record.nomeModulo = tokens(2)
            record.nomeRegistro = tokens(3)
            record.tipoRegistro = CInt(tokens(4))
            record.regAddr = CInt(tokens(5))
            record.tipoDato = CInt(tokens(6))
            record.tipoScalaIsFloat = CBool(tokens(7))
            record.tipoOffsetIsFloat = CBool(tokens(8))
            record.mediaOn = CBool(tokens(9))
            record.offset = record.str2num(tokens(10))
            record.scale = record.str2num(tokens(11))
            record.nCifre = CInt(tokens(12))
            record.logicaInvertita = CBool(tokens(13))
            record.visualizza = CBool(tokens(14))
            'read from ini name device
            Dim modIni As clsModuleIni = clsModuleIniList.GetItemByName(record.nomeModulo.Substring(0, record.nomeModulo.IndexOf(sepAddr)))
            record._listRegisterRead = modIni.ListRegisterRead
            Return record
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub InitializeRegModule(readRegisterIni As RegisterReadIni, ByRef modulo As clsModule)
        _listRegisterRead = modulo.ModuleIni.ListRegisterRead
        nomeModulo = CreateNomeModulo(modulo.Name, modulo.Address)
        nomeRegistro = readRegisterIni.Name
        tipoRegistro = readRegisterIni.RegType
        tipoDato = readRegisterIni.DataType
        regAddr = readRegisterIni.Address
    End Sub

    ''' <summary>
    ''' True when no module in clsS401cfg.ListModuli produces the same name-and-address string as
    ''' this record.
    ''' </summary>
    Public Function NoMoreSupported() As Boolean
        For Each mod1 In clsS401cfg.ListModuli
            If CreateNomeModulo(mod1.Name, mod1.Address) = nomeModulo Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Function CreateNomeModulo(name As String, address As Integer) As String
        Return name & sepAddr & address.ToString()
    End Function


    ''' <summary>
    ''' Every register is 65535, so register(0) \ 256 is 255, the slave address SetFromModbusRecord
    ''' treats as an empty slot.
    ''' </summary>
    Public Shared Function GetModbusEmptyRecord() As Integer()
        Dim register(RecordLenght - 1) As Integer
        For i As Integer = 0 To RecordLenght - 1
            register(i) = 65535
        Next
        Return register
    End Function

    Public Function GetModbusRecord() As Integer()

        '0 = module address, address HI; 1 = address LO, flags; 2-3 = offset; 4-5 = scale;
        '6-9 = name (8 chars); 10-12 = unit (5 chars)
        Try
            Dim register(RecordLenght - 1) As Integer
            Dim regType As Integer = 0
            Dim flags As Integer = 0
            Dim modAddr As Integer
            ' Parsed from nomeModulo; if the separator or number is missing, Parse throws and the
            ' catch below returns Nothing.
            modAddr = GetModuleAddress()

            If IsBoolean Then
                If tipoRegistro = EnumFunzioniModbus.CoilRegister Then
                    ' regType is the full reference number that gets packed into registers 0 and
                    ' 1; coils use the raw address, the others add a fixed base.
                    regType = regAddr
                Else
                    regType = regAddr + 10001
                End If
                ' boolean data type
                flags += 1
                If logicaInvertita Then
                    ' inverted logic
                    flags += 32
                End If
            Else
                If tipoRegistro = EnumFunzioniModbus.HoldingRegister Then
                    regType = regAddr + 40001
                Else
                    regType = regAddr + 30001
                End If

                ' The data type codes share the low three flag bits with the boolean flag 1: 0
                ' integer, 2 and 6 long, 3 and 7 float; SetFromModbusRecord decodes them with the
                ' same values.
                Select Case tipoDato
                    Case EnumTipiDatoS401numero.IntegerType
                        ' 16 bit integer: no flag
                    Case EnumTipiDatoS401numero.LongLSWType
                        flags += 2
                    Case EnumTipiDatoS401numero.LongMSWType
                        flags += 6
                    Case EnumTipiDatoS401numero.FloatLSWType
                        flags += 3
                    Case EnumTipiDatoS401numero.FloatMSWType
                        flags += 7
                End Select
                If tipoScalaIsFloat Then
                    ' float scale
                    flags += 32
                    ' The float scale fills registers 4 and 5 as two words.
                    Array.Copy(Float2IntArray(scale), 0, register, 4, 2)
                Else
                    ' Without the float flag the scale is rounded by CInt (half to even, so 2.5
                    ' gives 2) and split into two's complement words. For example, 100000 gives 1
                    ' and 34464, -1 gives 65535 and 65535.
                    register(4) = (CInt(scale) >> 16) And 65535
                    register(5) = CInt(scale) And 65535
                End If
                If tipoOffsetIsFloat Then
                    ' float offset
                    flags += 64
                    Array.Copy(Float2IntArray(offset), 0, register, 2, 2)
                Else
                    Dim buffer_offset() As Byte
                    ' Register 2 gets the high word and register 3 the low word of the rounded
                    ' offset; for example -1 gives 65535 and 65535.
                    buffer_offset = BitConverter.GetBytes(CInt(offset))

                    register(2) = buffer_offset(3) * 256 + buffer_offset(2)
                    register(3) = buffer_offset(1) * 256 + buffer_offset(0)

                End If
                If mediaOn Then
                    ' moving average on
                    flags += 128
                End If
            End If

            ' Example: module 5, holding register 10 gives regType 40011 = 156 * 256 + 75, so
            ' register(0) = 5 * 256 + 156 = 1436 and register(1) = 75 * 256 + flags.
            register(0) = modAddr * 256 + regType \ 256
            register(1) = (regType And 255) * 256 + flags

            ' PadRight fills the registers up to the last character
            ' Write name on the name registers
            Dim iChar() = nome.PadRight(max_caratteri_nome_lettura).ToCharArray()
            ' Only the first eight characters go out, two per register with the first in the high
            ' byte; a longer name is cut here, because PadRight never shortens.
            For i As Integer = 0 To 3
                register(6 + i) = Asc(iChar(2 * i)) * 256 + Asc(iChar(2 * i + 1))
            Next
            iChar = unitaMisura.PadRight(max_caratteri_unita_misura).ToCharArray()
            For i As Integer = 0 To 1
                register(10 + i) = Unicode2Ascii(iChar(2 * i)) * 256 + Unicode2Ascii(iChar(2 * i + 1))
            Next
            ' The fifth unit character uses only the high byte; the low byte stays 0.
            register(12) = Unicode2Ascii(iChar(4)) * 256
            Return register
        Catch ex As Exception
            ' The error is shown through Procedura_guidata and the caller gets Nothing instead of
            ' a partial array.
            Procedura_guidata.visualizzaMsgErrore("Method GetModbusRecord failed", ex)
            Return Nothing
        End Try

    End Function

    'returns Nothing if the record is empty or not valid
    Public Shared Function SetFromModbusRecord(register() As Integer, ByRef slave_address As Integer) As clsLettura
        Try
            ' Shorter arrays are refused; entries after index 12 are ignored.
            If (register.Length < RecordLenght) Then
                Return Nothing
            End If
            slave_address = register(0) \ 256
            If slave_address = 255 Then
                Return Nothing
            End If
            ' Only the decoded fields are set; nomeModulo, tipoRegistro and the register list stay
            ' unset, and the caller gets the module through slave_address.
            Dim lettura As clsLettura = New clsLettura()
            ' Reverses the packing in GetModbusRecord, so regAddr gets the full reference number
            ' (40011 in that example), not the address before the base was added.
            Dim regAddr As Integer = (register(0) And 255) * 256 + register(1) \ 256
            lettura.regAddr = regAddr
            Dim flags As Integer = register(1) And 255
            ' Low two bits equal to 1 mark a boolean reading; in that case bit 32 means inverted
            ' logic, not float scale.
            If (flags And 3) = 1 Then
                lettura.tipoDato = clsLettura.EnumTipiDatoS401numero.IntegerType
                lettura.logicaInvertita = (flags And 32) <> 0
            Else
                ' A flag value outside 0, 2, 3, 6 and 7 leaves tipoDato at its default of 0, the
                ' integer type.
                Select Case flags And 7
                    Case 0
                        lettura.tipoDato = clsLettura.EnumTipiDatoS401numero.IntegerType
                    Case 6
                        lettura.tipoDato = clsLettura.EnumTipiDatoS401numero.LongMSWType
                    Case 2
                        lettura.tipoDato = clsLettura.EnumTipiDatoS401numero.LongLSWType
                    Case 7
                        lettura.tipoDato = clsLettura.EnumTipiDatoS401numero.FloatMSWType
                    Case 3
                        lettura.tipoDato = clsLettura.EnumTipiDatoS401numero.FloatLSWType
                End Select
                lettura.tipoScalaIsFloat = (flags And 32) <> 0
                lettura.tipoOffsetIsFloat = (flags And 64) <> 0
                lettura.mediaOn = (flags And 128) <> 0
                If (flags And 32) <> 0 Then
                    Dim valoreScale(1) As Integer
                    Array.Copy(register, 4, valoreScale, 0, 2)
                    lettura.scale = IntArray2Float(valoreScale)
                Else
                    ' 1 * 65536 + 34464 gives back 100000; a whole-number scale is signed 32 bit.
                    lettura.scale = BitConverter.ToInt32(BitConverter.GetBytes(CLng(register(4)) * 65536 + register(5)), 0)
                End If
                If (flags And 64) <> 0 Then
                    Dim valoreOffset(1) As Integer
                    Array.Copy(register, 2, valoreOffset, 0, 2)
                    lettura.offset = IntArray2Float(valoreOffset)
                Else
                    ' integer offset is a signed 32 bit value
                    lettura.offset = BitConverter.ToInt32(BitConverter.GetBytes(CLng(register(2)) * 65536 + register(3)), 0)
                End If
            End If

            ' Each register holds two characters, high byte first, as GetModbusRecord wrote them;
            ' Trim removes the padding spaces.
            Dim caratteriNome(7) As Char
            For i As Integer = 0 To 3
                caratteriNome(2 * i) = Chr(register(6 + i) \ 256)
                caratteriNome(2 * i + 1) = Chr(register(6 + i) And 255)
            Next
            Dim stmp As String = New String(caratteriNome)
            lettura.nome = stmp.Trim()

            Dim caratteriUnitaMisura(4) As Char
            For i As Integer = 0 To 1
                caratteriUnitaMisura(2 * i) = Chr(register(10 + i) \ 256)
                caratteriUnitaMisura(2 * i + 1) = Chr(register(10 + i) And 255)
            Next
            ' Only the high byte of register 12 holds a character, matching the five-character
            ' unit layout.
            caratteriUnitaMisura(4) = Chr(register(12) \ 256)
            stmp = New String(caratteriUnitaMisura)
            lettura.unitaMisura = stmp.Trim()

            Return lettura
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Function BelongsToModule(modulo As clsModule) As Boolean
        Return CreateNomeModulo(modulo.Name, modulo.Address) = nomeModulo
    End Function

    ''' <summary>
    ''' Reads the digits after sepAddr, e.g. "PUMP ADDR = 3" gives 3.
    ''' </summary>
    Function GetModuleAddress() As Integer
        Return Integer.Parse(nomeModulo.Substring(nomeModulo.IndexOf(sepAddr) + sepAddr.Length))
    End Function
End Class

''' <summary>
''' Read-only register description filled once by Init.
''' </summary>
Public Class RegisterReadIni
    Private _name As String
    Private _regType As Integer
    Private _address As Integer
    Private _dataType As Integer
    Public ReadOnly Property Name As String
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property RegType As Integer
        Get
            Return _regType
        End Get
    End Property

    Public ReadOnly Property Address As Integer
        Get
            Return _address
        End Get
    End Property

    Public ReadOnly Property DataType As Integer
        Get
            Return _dataType
        End Get
    End Property

    ''' <summary>
    ''' values holds comma-separated register type, address and data type, e.g. "3,10,0" gives type
    ''' 3, address 10, type 0; later tokens are ignored and fewer than three throw.
    ''' </summary>
    Public Sub Init(name As String, values As String)
        Dim tokens() As String
        tokens = values.Split(",")
        _name = name
        _regType = CInt(tokens(0))
        _address = CInt(tokens(1))
        _dataType = CInt(tokens(2))

    End Sub

End Class

''' <summary>
''' Same as RegisterReadIni plus a bit index taken from a fourth token.
''' </summary>
Public Class RegisterWriteIni
    Private _name As String
    Private _regType As Integer
    Private _address As Integer
    Private _dataType As Integer
    Private _bit As Integer

    Public ReadOnly Property Name As String
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property RegType As Integer
        Get
            Return _regType
        End Get
    End Property

    Public ReadOnly Property Address As Integer
        Get
            Return _address
        End Get
    End Property

    Public ReadOnly Property DataType As Integer
        Get
            Return _dataType
        End Get
    End Property

    Public ReadOnly Property Bit As Integer
        Get
            Return _bit
        End Get
    End Property
    ''' <summary>
    ''' Only register type 0 counts as boolean here, unlike clsLettura.IsBoolean, which also counts
    ''' type 1.
    ''' </summary>
    Public ReadOnly Property IsBoolean As Boolean
        Get
            Return _regType = 0
        End Get
    End Property

    ''' <summary>
    ''' Needs four comma-separated integers, e.g. "0,5,0,2" sets bit 2; fewer tokens throw.
    ''' </summary>
    Public Sub Init(name As String, values As String)
        Dim tokens() As String
        tokens = values.Split(",")
        _name = name
        _regType = CInt(tokens(0))
        _address = CInt(tokens(1))
        _dataType = CInt(tokens(2))
        _bit = CInt(tokens(3))

    End Sub

End Class
