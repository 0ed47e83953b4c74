''' <summary>
''' Holds one configurable function: its name, unit, function type, up to three operand names, scale
''' and offset, upper and lower thresholds with hysteresis, and display settings. Instances come
''' from the shared Initialize factory, from InitializeByString (which reads back the semicolon text
''' that encode writes), or from the copy constructor, because the parameterless constructor is
''' private. Initialize(name) takes the function and operand data types from clsFunzioneIniList,
''' then picks a default operand for each from clsS401cfg.ListLetture whose kind matches that
''' operand's type. GetModbusRecord packs the state into 22 words, two bytes per word, and refers to
''' operands by their index in ListLetture, so that list must be loaded and keep its order while
''' records are built.
''' </summary>
Public Class clsFunzione
    Public Enum EnumTipiDatoFunzione
        BoolType = 0
        LongFloatType
    End Enum
    Public Enum EnumTipoDatoOperando
        None = 0
        BoolType
        LongFloatType
    End Enum
    Public Enum EnumSogliaTipoDato
        LongType = 0
        FloatType
    End Enum
    Public nome As String = ""
    Public unitaMisura As String = ""
    Public nomeFunzione As String = ""

    ''' <summary>
    ''' Function code taken from the INI entry; GetModbusRecord writes it in the high byte of word
    ''' 0.
    ''' </summary>
    Private tipoFunzione As Integer
    Private tipoDatoFunzione As EnumTipiDatoFunzione
    Public op1 As String = ""
    Public op2 As String = ""
    Public op3 As String = ""

    ''' <summary>
    ''' Per-operand data type. None leaves that operand empty, because getLettureOperando then finds
    ''' no candidates.
    ''' </summary>
    Private op1tipoDato As EnumTipoDatoOperando
    Private op2tipoDato As EnumTipoDatoOperando
    Private op3tipoDato As EnumTipoDatoOperando

    ''' <summary>
    ''' Decide whether scale and offset are sent as Single bytes or as a rounded Integer, and set
    ''' config bits 0x20 and 0x40 in GetModbusRecord.
    ''' </summary>
    Public tipoScalaIsFloat As Boolean
    Public tipoOffsetIsFloat As Boolean

    Public offset As Single = 0
    Public scale As Single = 1

    Public sogliaSupAttiva As Boolean = False
    Public sogliaSup As Single = 0
    Public sogliaSupTipoDato As EnumSogliaTipoDato

    Public sogliaSupIsteresiAttiva As Boolean = False
    Public sogliaSupIsteresi As Single = 0
    Public sogliaSupIsteresiTipoDato As EnumSogliaTipoDato

    Public sogliaInfAttiva As Boolean = False
    Public sogliaInf As Single = 0
    Public sogliaInfTipoDato As EnumSogliaTipoDato

    Public sogliaInfIsteresiAttiva As Boolean = False
    Public sogliaInfIsteresi As Single = 0
    Public sogliaInfIsteresiTipoDato As EnumSogliaTipoDato

    Public logicaInvertita As Boolean = False

    Public visualizza As Boolean = True

    Public nCifre As Integer


    Public Shared ReadOnly Property LogicStartAddress As Integer
        Get
            Return 400
        End Get
    End Property

    ''' <summary>
    ''' Number of words in every Modbus record; both record builders size their arrays from it.
    ''' </summary>
    Public Shared ReadOnly Property RecordLenght As Integer
        Get
            Return 22
        End Get
    End Property

    ''' <summary>
    ''' An empty name means the operand is not used.
    ''' </summary>
    Public ReadOnly Property HasOperand1 As Boolean
        Get
            Return op1.Length > 0
        End Get
    End Property

    Public ReadOnly Property HasOperand2 As Boolean
        Get
            Return op2.Length > 0
        End Get
    End Property

    Public ReadOnly Property HasOperand3 As Boolean
        Get
            Return op3.Length > 0
        End Get
    End Property

    ''' <summary>
    ''' Copies every field from f, private ones included; the copy constructor relies on it.
    ''' </summary>
    Public Sub Clone(ByRef f As clsFunzione)
        nome = f.nome
        unitaMisura = f.unitaMisura
        nomeFunzione = f.nomeFunzione

        tipoDatoFunzione = f.tipoDatoFunzione
        tipoFunzione = f.tipoFunzione

        op1 = f.op1
        op1tipoDato = f.op1tipoDato
        op2 = f.op2
        op2tipoDato = f.op2tipoDato

        op3 = f.op3
        op3tipoDato = f.op3tipoDato

        tipoScalaIsFloat = f.tipoScalaIsFloat
        tipoOffsetIsFloat = f.tipoOffsetIsFloat

        offset = f.offset
        scale = f.scale
        visualizza = f.visualizza
        nCifre = f.nCifre

        logicaInvertita = f.logicaInvertita

        sogliaInf = f.sogliaInf
        sogliaInfAttiva = f.sogliaInfAttiva
        sogliaInfIsteresiAttiva = f.sogliaInfIsteresiAttiva
        sogliaInfIsteresi = f.sogliaInfIsteresi
        sogliaInfIsteresiTipoDato = f.sogliaInfIsteresiTipoDato
        sogliaInfTipoDato = f.sogliaInfTipoDato

        sogliaSup = f.sogliaSup
        sogliaSupAttiva = f.sogliaSupAttiva
        sogliaSupIsteresi = f.sogliaSupIsteresi
        sogliaSupIsteresiAttiva = f.sogliaSupIsteresiAttiva
        sogliaSupIsteresiTipoDato = f.sogliaSupIsteresiTipoDato
        sogliaSupTipoDato = f.sogliaSupTipoDato
    End Sub

    Public Sub New(ByRef f As clsFunzione)
        Clone(f)
    End Sub

    ''' <summary>
    ''' Private, so callers must go through the shared factories or the copy constructor.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' The types must be set before the initOperando calls, because those filter readings by
    ''' operand type. A name missing from clsFunzioneIniList makes f Nothing; the resulting
    ''' exception is swallowed and the instance keeps whatever it held before.
    ''' </summary>
    Public Sub Initialize(ByVal nomeFunz As String)
        Try
            Dim f As clsFunzioneIni = clsFunzioneIniList.GetItemByName(nomeFunz)

            nomeFunzione = f.Nome
            tipoFunzione = f.TipoFunzione
            tipoDatoFunzione = f.TipoDatoFunzione
            op1tipoDato = f.Op1TipoDato
            op2tipoDato = f.Op2TipoDato
            op3tipoDato = f.Op3TipoDato

            initOperando1()
            initOperando2()
            initOperando3()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a default function from the first available function name and names it "F". An empty
    ''' list or any other failure shows an error message and returns Nothing.
    ''' </summary>
    Public Shared Function Initialize() As clsFunzione
        Try
            Dim flist As String() = clsS401cfg.GetListaFunzioniDisponibili
            Dim tmp As New clsFunzione
            tmp.Initialize(flist(0))
            tmp.nome = "F"

            Return tmp
        Catch ex As Exception
            Procedura_guidata.visualizzaMsgErrore("Method clsFunzione.Initialize failed", ex)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Reverses encode and expects at least 30 semicolon fields in encode's order. A missing field
    ''' or an unparsable number, for example text in v(3), makes it return Nothing without a
    ''' message.
    ''' </summary>
    Public Shared Function InitializeByString(ByVal s As String) As clsFunzione
        Try
            Dim tmp As New clsFunzione
            Dim v As String() = s.Split(";"c)
            tmp.nome = v(0)
            tmp.unitaMisura = v(1)
            tmp.nomeFunzione = v(2)
            tmp.tipoFunzione = CInt(v(3))
            tmp.tipoDatoFunzione = CInt(v(4))
            tmp.op1 = v(5)
            tmp.op1tipoDato = CInt(v(6))
            tmp.op2 = v(7)
            tmp.op2tipoDato = CInt(v(8))
            tmp.op3 = v(9)
            tmp.op3tipoDato = CInt(v(10))
            tmp.tipoScalaIsFloat = CBool(v(11))
            tmp.tipoOffsetIsFloat = CBool(v(12))
            ' num2str writes numbers with a comma, so str2num converts them back using the current
            ' culture.
            tmp.offset = str2num(v(13))
            tmp.scale = str2num(v(14))

            tmp.sogliaSupAttiva = CBool(v(15))
            tmp.sogliaSup = str2num(v(16))
            tmp.sogliaSupTipoDato = CInt(v(17))
            tmp.sogliaSupIsteresiAttiva = CBool(v(18))
            tmp.sogliaSupIsteresi = str2num(v(19))
            tmp.sogliaSupIsteresiTipoDato = CInt(v(20))

            tmp.sogliaInfAttiva = CBool(v(21))
            tmp.sogliaInf = str2num(v(22))
            tmp.sogliaInfTipoDato = CInt(v(23))
            tmp.sogliaInfIsteresiAttiva = CBool(v(24))
            tmp.sogliaInfIsteresi = str2num(v(25))
            tmp.sogliaInfIsteresiTipoDato = CInt(v(26))

            tmp.logicaInvertita = CBool(v(27))
            tmp.visualizza = CBool(v(28))

            tmp.nCifre = CInt(v(29))

            Return tmp
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Based on the function's own data type, not on its operands, unlike clsFunzioneIni.IsBoolean.
    ''' </summary>
    Public ReadOnly Property IsBoolean As Boolean
        Get
            Return tipoDatoFunzione = EnumTipiDatoFunzione.BoolType
        End Get
    End Property

    Public ReadOnly Property IsBooleanOperando1 As Boolean
        Get
            Return op1tipoDato = EnumTipoDatoOperando.BoolType
        End Get
    End Property


    ''' <summary>
    ''' Produces 30 fields joined by semicolons, in the exact order InitializeByString reads them.
    ''' Enums are written as integers, Booleans as True/False and numbers through num2str, so adding
    ''' a field means changing both methods together. A semicolon inside nome or unitaMisura would
    ''' shift every later field.
    ''' </summary>
    Public Function encode() As String
        Dim s As String
        s = String.Format("{0};{1};{2};{3};", nome, unitaMisura, nomeFunzione, tipoFunzione)
        s += String.Format("{0};{1};{2};{3};", CInt(tipoDatoFunzione), op1, CInt(op1tipoDato), op2)
        s += String.Format("{0};{1};{2};{3};", CInt(op2tipoDato), op3, CInt(op3tipoDato), tipoScalaIsFloat)
        s += String.Format("{0};{1};{2};{3};", tipoOffsetIsFloat, num2str(offset), num2str(scale), sogliaSupAttiva)

        s += String.Format("{0};{1};{2};{3};", num2str(sogliaSup), CInt(sogliaSupTipoDato), sogliaSupIsteresiAttiva, num2str(sogliaSupIsteresi))
        s += String.Format("{0};{1};{2};{3};", CInt(sogliaSupIsteresiTipoDato), sogliaInfAttiva, num2str(sogliaInf), CInt(sogliaInfTipoDato))
        s += String.Format("{0};{1};{2};{3};", sogliaInfIsteresiAttiva, num2str(sogliaInfIsteresi), CInt(sogliaInfIsteresiTipoDato), logicaInvertita)
        s += String.Format("{0};{1}", visualizza, nCifre)
        Return s
    End Function

    ''' <summary>
    ''' Returns False as soon as one used operand names a reading still present in clsS401cfg.
    ''' Returns True when none does, including when all three operands are empty.
    ''' </summary>
    Public Function NoMoreSupported() As Boolean
        If HasOperand1 And clsS401cfg.GetLetturaByName(op1) IsNot Nothing Then
            Return False
        End If
        If HasOperand2 And clsS401cfg.GetLetturaByName(op2) IsNot Nothing Then
            Return False
        End If
        If HasOperand3 And clsS401cfg.GetLetturaByName(op3) IsNot Nothing Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Picks the first reading that matches operand 1's type, or clears the name when there is
    ''' none; operands 2 and 3 follow the same pattern.
    ''' </summary>
    Public Sub initOperando1()
        Dim l() As String = getLettureOperando1()
        If l.Length = 0 Then
            op1 = ""
        Else
            op1 = l(0)
        End If
    End Sub

    Public Sub initOperando2()
        Dim l() As String = getLettureOperando2()
        If l.Length = 0 Then
            op2 = ""
        Else
            op2 = l(0)
        End If
    End Sub

    Public Sub initOperando3()
        Dim l() As String = getLettureOperando3()
        If l.Length = 0 Then
            op3 = ""
        Else
            op3 = l(0)
        End If
    End Sub

    Public Function getLettureOperando1() As String()
        Return getLettureOperando(op1tipoDato)
    End Function

    Public Function getLettureOperando2() As String()
        Return getLettureOperando(op2tipoDato)
    End Function

    Public Function getLettureOperando3() As String()
        Return getLettureOperando(op3tipoDato)
    End Function

    ''' <summary>
    ''' Boolean readings qualify only for BoolType operands and all others only for LongFloatType,
    ''' so None yields an empty array. Results keep the order of ListLetture, which decides the
    ''' default the initOperando methods pick.
    ''' </summary>
    Private Function getLettureOperando(ByRef tipoOperando As Integer) As String()
        Dim lista As New List(Of String)
        For Each l As clsLettura In clsS401cfg.ListLetture
            If l.IsBoolean Then
                If tipoOperando = EnumTipoDatoOperando.BoolType Then
                    lista.Add(l.nome)
                End If
            Else
                If tipoOperando = EnumTipoDatoOperando.LongFloatType Then
                    lista.Add(l.nome)
                End If

            End If
        Next

        Return lista.ToArray
    End Function

    ''' <summary>
    ''' Formats with the current culture, then forces a comma as the decimal mark, so 1.5 becomes
    ''' "1,5" on a culture that prints a point.
    ''' </summary>
    Private Function num2str(ByVal v As Single) As String
        Dim tmp As String = String.Format("{0}", v)
        If tmp.Contains(".") Then
            tmp = tmp.Replace(".", ",")
        End If
        Return tmp
    End Function

    ''' <summary>
    ''' Turns the stored comma into the current culture's decimal separator before CSng, so "1,5"
    ''' reads as 1.5 on a culture that uses a point.
    ''' </summary>
    Private Shared Function str2num(ByVal stmp As String) As Single
        stmp = stmp.Replace(",", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
        Return CSng(stmp)
    End Function

    'restituisce un array di int con le costanti che rappresentano un record vuoto per l'ottimizzazione della 
    'scrittura su modbus
    Public Shared Function GetModbusEmptyRecord() As Integer()
        ' Same length as GetModbusRecord's output, with every word set to 0xFFFF (65535).
        Dim tmp(0 To RecordLenght - 1) As Integer
        For i As Integer = 0 To RecordLenght - 1
            tmp(i) = &HFFFF
        Next


        Return tmp
    End Function
    ''' <summary>
    ''' Layout, two bytes per word as high*256+low: word 0 holds the function type and operand 1's
    ''' index, and word 1 holds operand 2's and 3's indexes. Then come the config byte, 4 offset
    ''' bytes, 4 scale bytes, 8 name characters, 5 unit characters, the threshold flag byte and four
    ''' 4-byte threshold values, so fields straddle word boundaries.
    ''' </summary>
    Public Function GetModbusRecord() As Integer()
        Dim tmp(0 To RecordLenght - 1) As Integer

        tmp(0) = tipoFunzione * 256
        ' A name that resolves to no entry of ListLetture gives index -1 and leaves that byte at
        ' 0.
        Dim index As Integer = clsS401cfg.ListLetture.IndexOf(clsS401cfg.GetLetturaByName(op1))
        If index >= 0 Then
            tmp(0) += index
        End If

        index = clsS401cfg.ListLetture.IndexOf(clsS401cfg.GetLetturaByName(op2))
        tmp(1) = CInt(IIf(index >= 0, index * 256, 0))
        index = clsS401cfg.ListLetture.IndexOf(clsS401cfg.GetLetturaByName(op3))
        If index >= 0 Then
            tmp(1) += index
        End If

        'config
        Dim j As Integer = 0
        ' Config byte: Boolean functions only set 0x20 for inverted logic. Numeric ones set 0x01,
        ' plus 0x20 for a float scale, 0x40 for a float offset and 0x80 when either threshold is
        ' active. For example, numeric with float scale, integer offset and the upper threshold on
        ' gives 1+0x20+0x80 = 0xA1.
        If Me.IsBoolean Then
            If logicaInvertita Then
                j += &H20
            End If
        Else
            j += 1
            If tipoScalaIsFloat Then
                j += &H20
            End If
            If tipoOffsetIsFloat Then
                j += &H40
            End If
            If sogliaInfAttiva Or sogliaSupAttiva Then
                j += &H80
            End If
        End If


        ' The integer form uses CInt, which rounds ties to even, so an offset of 2.5 is sent as 2.
        Dim bOffset As Byte()
        If tipoOffsetIsFloat Then
            bOffset = BitConverter.GetBytes(offset)
        Else
            bOffset = BitConverter.GetBytes(CInt(offset))
        End If

        Dim bScale As Byte()
        If tipoScalaIsFloat Then
            bScale = BitConverter.GetBytes(scale)
        Else
            bScale = BitConverter.GetBytes(CInt(scale))
        End If
        ' Bytes are taken from index 3 down to 0. On a little-endian host BitConverter gives the
        ' least significant byte first, so each value goes out most significant byte first. For
        ' example, an integer scale of 10 gives bytes {10,0,0,0}: word 4's low byte and word 5 are
        ' 0, and word 6's high byte is 10.
        tmp(2) = (j * 256) + bOffset(3)
        tmp(3) = (bOffset(2) * 256) + bOffset(1)
        tmp(4) = (bOffset(0) * 256) + bScale(3)
        tmp(5) = (bScale(2) * 256) + bScale(1)


        ' Characters 0 to 7 of the padded name are used: one in word 6, six in words 7 to 9, and
        ' the last in word 10's high byte.
        Dim caratteriNome() As Char = nome.PadRight(max_caratteri_nome_funzione).ToCharArray
        tmp(6) = (bScale(0) * 256) + Asc(caratteriNome(0))
        For i As Integer = 0 To 2
            tmp(7 + i) = (Asc(caratteriNome(i * 2 + 1)) * 256) + Asc(caratteriNome(i * 2 + 2))
        Next

        ' Unit characters 0 to 4 go through Unicode2Ascii, while name characters use Asc.
        Dim caratteriUnitaMisura() As Char = unitaMisura.PadRight(max_caratteri_unita_misura).ToCharArray
        tmp(10) = (Asc(caratteriNome(7)) * 256) + Unicode2Ascii(caratteriUnitaMisura(0))
        For i As Integer = 0 To 1
            tmp(11 + i) = (Unicode2Ascii(caratteriUnitaMisura(i * 2 + 1)) * 256) + Unicode2Ascii(caratteriUnitaMisura(i * 2 + 2))
        Next

        ' Threshold flag byte: the upper threshold uses the high nibble (0x80 active, 0x40 float,
        ' 0x20 hysteresis active, 0x10 float hysteresis) and the lower threshold the low nibble
        ' (0x08, 0x04, 0x02, 0x01). Hysteresis bits are set only when their threshold is active.
        ' For example, an upper float threshold with integer hysteresis gives 0x80+0x40+0x20 =
        ' 0xE0.
        Dim x As Integer = 0
        If Me.sogliaSupAttiva Then
            x += &H80
            If Me.sogliaSupTipoDato = EnumSogliaTipoDato.FloatType Then
                x += &H40
            End If
            If Me.sogliaSupIsteresiAttiva Then
                x += &H20
                If Me.sogliaSupIsteresiTipoDato = EnumSogliaTipoDato.FloatType Then
                    x += &H10
                End If
            End If
        End If

        If Me.sogliaInfAttiva Then
            x += &H8
            If Me.sogliaInfTipoDato = EnumSogliaTipoDato.FloatType Then
                x += &H4
            End If
            If Me.sogliaInfIsteresiAttiva Then
                x += &H2
                If Me.sogliaInfIsteresiTipoDato = EnumSogliaTipoDato.FloatType Then
                    x += &H1
                End If
            End If
        End If

        ' All four values are encoded by their type flags even when a threshold is off, so their
        ' bytes are always present.
        Dim sup As Byte()
        If Me.sogliaSupTipoDato = EnumSogliaTipoDato.FloatType Then
            sup = BitConverter.GetBytes(Me.sogliaSup)
        Else
            sup = BitConverter.GetBytes(CInt(Me.sogliaSup))
        End If

        Dim isteresisup As Byte()
        If Me.sogliaSupIsteresiTipoDato = EnumSogliaTipoDato.FloatType Then
            isteresisup = BitConverter.GetBytes(Me.sogliaSupIsteresi)
        Else
            isteresisup = BitConverter.GetBytes(CInt(Me.sogliaSupIsteresi))
        End If

        Dim sotto As Byte()
        If Me.sogliaInfTipoDato = EnumSogliaTipoDato.FloatType Then
            sotto = BitConverter.GetBytes(Me.sogliaInf)
        Else
            sotto = BitConverter.GetBytes(CInt(Me.sogliaInf))
        End If

        Dim isteresisotto As Byte()
        If Me.sogliaInfIsteresiTipoDato = EnumSogliaTipoDato.FloatType Then
            isteresisotto = BitConverter.GetBytes(Me.sogliaInfIsteresi)
        Else
            isteresisotto = BitConverter.GetBytes(CInt(Me.sogliaInfIsteresi))
        End If
        tmp(13) = (x * 256) + sup(3)
        tmp(14) = (sup(2) * 256) + sup(1)
        tmp(15) = (sup(0) * 256) + isteresisup(3)
        tmp(16) = (isteresisup(2) * 256) + isteresisup(1)
        tmp(17) = (isteresisup(0) * 256) + sotto(3)
        tmp(18) = (sotto(2) * 256) + sotto(1)
        tmp(19) = (sotto(0) * 256) + isteresisotto(3)
        tmp(20) = (isteresisotto(2) * 256) + isteresisotto(1)
        ' The last value's low byte lands in the high half of word 21; the low half stays 0.
        tmp(21) = (isteresisotto(0) * 256)

        Return tmp
    End Function
End Class
