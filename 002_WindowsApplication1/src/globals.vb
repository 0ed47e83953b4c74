Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports System.Reflection

Public Module globals

    Public Enum EnumS401models
        v1
        v2
        v3
    End Enum

    Public currentModel As EnumS401models = EnumS401models.v1

    Public Const deviceID_S401 As Integer = 37
    Public Const deviceID_S311D As Integer = 38

    Public Const max_letture As Integer = 20
    Public Const max_scritture As Integer = 10
    Public Const max_funzioni As Integer = 10

    Public Const max_caratteri_nome_lettura As Integer = 8
    Public Const max_caratteri_nome_funzione As Integer = 8
    Public Const max_caratteri_nome_scrittura As Integer = 8
    Public Const max_caratteri_unita_misura As Integer = 5


    Private busSpeedArray As Integer() = New Integer() {1200, 2400, 4800, 9600, 14400, 19200, 28800, 38400, 57600, 115200}
    Public BaudRateList As New List(Of Integer)(busSpeedArray)


#Region "File .ini, config database"

    Public pathFileIni As String
    Public pathExe As String
    Public pathFileDefaultCfg As String
    Public currentVersion As Version

    Public Const displayContrastMin As Integer = 1
    Public Const displayContrastMax As Integer = 15
    Public Const numMisureVisualizzateMin As Integer = 1
    Public Const numMisureVisualizzateMax As Integer = 3
    Public Const modbusMasterTimeoutMin As Integer = 10
    Public Const modbusMasterTimeoutMax As Integer = 2550
    Public Const busAddressMin As Integer = 1
    Public Const busAddressMax As Integer = 253

    Public Const sezGenerale As String = "GENERAL" 'nome sezione dati generici del file .ini
    Public Const sezHelp As String = "HELP-" 'nome sezione dati della templates help-pdf 
#End Region

#Region "File .ini"
    'File application.ini:
    Public Const keyWkDir As String = "WORKING DIR" 'nome key
    Public Const keyLang As String = "LANGUAGE" 'nome key
    Public Const keyStart As String = "FIRSTSTART" 'nome key
    Public Const keyUpdate As String = "UPDATE" 'nome key
    Public Const keyUpdateName As String = "UPDATE-NAME" 'nome key

    'templates database file:
    Public Const sezModules As String = "MODULES LIST" 'nome sezione modelli moduli
    Public Const sezModuleMain As String = "MODULE CFG" 'nome sezione dati modulo

    Public Const keyModuleName As String = "NAME" 'nome key
    Public Const keyModuleImagePathList As String = "LIST IMAGE PATH" 'nome key
    Public Const keyModuleImagePathBus As String = "BUS IMAGE PATH" 'nome key
    Public Const keyModuleRegPath As String = "REGISTERS CFG PATH" 'nome key
    Public Const keyModuleDipSwitchBaudRate As String = "DIP SWITCH BAUD RATE" 'nome key
    Public Const keyModuleDipSwitchAddress As String = "DIP SWITCH ADDRESS" 'nome key
    Public Const keyModuleBaudRates As String = "BAUD RATES" 'nome key
    Public Const keyModuleRegk As String = "REGK" 'nome key
    Public Const keyModulePexe As String = "PEXE" 'nome key

    Public Const sezFunctions As String = "FUNCTIONS LIST-" 'nome sezione dati funzioni
    Public Const keyFunctionOpNone As String = "NONE" 'nome key
    Public Const keyFunctionBoolean As String = "BOOLEAN" 'nome key
    Public Const keyFunctionLongFloat As String = "LONGFLOAT" 'nome key

    Public Const sezRegisters As String = "READ REGISTERS" 'nome sezione registri di sola lettura
    Public Const sezRegistersW As String = "WRITE REGISTERS" 'nome sezione registri di lettura/scrittura

#End Region

#Region "Modbus registers file"

    'sezioni:
    Public Const sezMain As String = "CONFIGURATION" 'nome sezione parametri di configurazione strumento
    Public Const sezBus As String = "MODBUS MASTER BUS CONFIGURATION" 'nome sezione parametri seriale modbus master 
    Public Const sezLetture As String = "READS CONFIGURATION" 'nome sezione parametri varie letture
    Public Const sezFunzioni As String = "FUNCTIONS CONFIGURATION" 'nome sezione parametri varie funzioni
    Public Const sezScritture As String = "WRITES CONFIGURATION" 'nome sezione parametri varie scrittura
    'main module config.:
    Public Const keyModel As String = "MODEL" 'nome key
    Public Const keyNcifre As String = "NDIGIT" 'nome key
    Public Const keyAbility As String = "ABILITY" 'nome key
    Public Const keyFlagIntegral As String = "FLAG INTEGRAL" 'nome key
    Public Const keyDisplayTot As String = "DISPLAY TOT" 'nome key

    'Bus reading
    Public Const keyMBon As String = "MODBUS ON" 'nome key
    Public Const keyMBaddr As String = "MODBUS ADDR" 'nome key
    Public Const keyMBbaud As String = "MODBUS BAUD" 'nome key
    Public Const keyMBparity As String = "MODBUS PARITY" 'nome key
    Public Const keyMBdelay As String = "MODBUS DELAY" 'nome key

    'Output reading
    Public Const keyOutputOn As String = "OUTPUT ON" 'nome key
    Public Const keyOutputType As String = "OUTPUT TYPE" 'nome key
    Public Const keyOutputLow As String = "OUTPUT LOW" 'nome key
    Public Const keyOutputHigh As String = "OUTPUT HIGH" 'nome key
    Public Const keyOutputLo_T As String = "LOW T" 'nome key
    Public Const keyOutputHi_T As String = "HIGH T" 'nome key

    'alarm2 reading
    Public Const keyAlarm2On As String = "ALARM2 ON" 'nome key
    Public Const keyAlarm2Mode As String = "ALARM2 MODE" 'nome key
    Public Const keyAlarm2Th As String = "ALARM2 THRESHOLD" 'nome key
    Public Const keyAlarm2Hy As String = "ALARM2 HYSTERESIS" 'nome key
    Public Const keyAlarm2Rele As String = "ALARM2 RELE" 'nome key

    'alarm1 reading
    Public Const keyAlarm1On As String = "ALARM1 ON" 'nome key
    Public Const keyAlarm1Mode As String = "ALARM1 MODE" 'nome key
    Public Const keyAlarm1Th As String = "ALARM1 THRESHOLD" 'nome key
    Public Const keyAlarm1Hy As String = "ALARM1 HYSTERESIS" 'nome key
    Public Const keyAlarm1Rele As String = "ALARM1 RELE" 'nome key

    'totalizer reading
    Public Const keyTotDP As String = "TOT DP" 'nome key
    Public Const keyTotScale As String = "TOT SCALE" 'nome key
    Public Const keyTotValint As String = "TOT VALINT" 'nome key

    Public Const keyOperatingMode As String = "OPERATING MODE" 'nome key
    Public Const keyTotReset As String = "TOT RESET MODE" 'nome key 
    Public Const keyContrast As String = "DISPLAY CONTRAST" 'nome key
    Public Const keyMenuPassword As String = "MENU PASSWORD" 'nome key

    'temp reading (NTC)
    Public Const keyTempBurn As String = "TEMP BURN" 'nome key
    Public Const keyTempUnit As String = "TEMP UNIT" 'nome key
    Public Const keyTempTenth As String = "TEMP TENTH" 'nome key
    Public Const keyFilterOn As String = "FILTER ON" 'nome key
    Public Const keyFilterValue As String = "FILTER VALUE" 'nome key

    'advanced config
    Public Const keyMisDP As String = "MEASURE DECIMAL POINT" 'nome key
    Public Const keyMisLoE As String = "MEASURE LOW E" 'nome key
    Public Const keyMisLoD As String = "MEASURE LOW D" 'nome key
    Public Const keyMisHiE As String = "MEASURE HIGH E" 'nome key
    Public Const keyMisHiD As String = "MEASURE HIGH D" 'nome key
    Public Const keyMisScale As String = "MEASURE UNIT SCALE" 'nome key
    Public Const keyMisInput As String = "MEASURE INPUT TYPE" 'nome key
    Public Const keyMisInputMedia As String = "MEASURE INPUT AVERAGE"
    Public Const keyMisHiE_DP As String = "MEASURE HIGH E DP" 'nome key    
    Public Const keyTotDiv As String = "TOT DIVIDER" 'nome key
    Public Const keyTotMode As String = "TOT MODE" 'nome key

    'configura visualizzazione letture fatta dall'utente
    Public Const keyVisNumMisure As String = "NUM MEASURES DISPLAYED" 'nome key
    Public Const keyVisLingua As String = "LANGUAGE" 'nome key

    'modbus master reading
    Public Const keyMBMbaud As String = "MODBUS MASTER BAUD" 'nome key
    Public Const keyMBMparity As String = "MODBUS MASTER PARITY" 'nome key
    Public Const keyMBMtmo As String = "MODBUS MASTER TIMEOUT" 'nome key
    Public Const keyMBMdelay As String = "MODBUS MASTER DELAY" 'nome key
    Public Const keyVisAutoScroll As String = "AUTOSCROLL" 'nome key
    Public Const keyVisAutoScrollOnOff As String = "AUTOSCROLL_ONOFF" 'nome key
    Public Const keyPassword As String = "PASSWORD MENU" 'nome key

#End Region

#Region "Functions"

    ''' <summary>
    ''' Joins two 16-bit Modbus words, high word first, into a Single; bytes are laid out low byte
    ''' first for BitConverter on a little-endian machine. Example: {&amp;H3F80, 0} gives 1.0.
    ''' </summary>
    Public Function IntArray2Float(ByVal intArray As Integer()) As Single
        Dim myFloatValue As Single = 0.0
        ' Any length other than 2 returns 0.0, the same as a real zero; passing Nothing throws on
        ' Length.
        If intArray.Length = 2 Then
            ' Each word must be 0..65535; a word of 65536 or more makes CByte throw
            ' OverflowException.
            Dim bytes As Byte() = {CByte(intArray(1) And &HFF), CByte(intArray(1) \ 256), CByte(intArray(0) And &HFF), CByte(intArray(0) \ 256)}
            myFloatValue = BitConverter.ToSingle(bytes, 0)
        Else
            myFloatValue = 0.0
        End If
        Return myFloatValue
    End Function

    ''' <summary>
    ''' Inverse of IntArray2Float: word 0 holds the high 16 bits, e.g. 1.0 gives {&amp;H3F80, 0};
    ''' each word is 0..65535.
    ''' </summary>
    Public Function Float2IntArray(ByVal value As Single) As Integer()
        Dim intArray As Integer() = New Integer(1) {} '2 words
        Dim byteArray As Byte() = BitConverter.GetBytes(value) '4 bytes
        intArray(0) = byteArray(3) * 256 + byteArray(2)
        intArray(1) = byteArray(1) * 256 + byteArray(0)
        Return intArray
    End Function

    ''' <summary>
    ''' Reads 4 bytes in big-endian order, e.g. {&amp;H3F, &amp;H80, 0, 0} gives 1.0.
    ''' </summary>
    Public Function ByteArray2Float(ByVal byteArray As Byte()) As Single
        Dim myFloatValue As Single = 0.0
        ' Any length other than 4 returns 0.0 and leaves the array untouched.
        If byteArray.Length = 4 Then
            ' Array.Reverse works on the caller's array, so after the call it holds the bytes in
            ' reversed order.
            Array.Reverse(byteArray)
            myFloatValue = BitConverter.ToSingle(byteArray, 0)
        Else
            myFloatValue = 0.0
        End If
        Return myFloatValue
    End Function

    ''' <summary>
    ''' Big-endian counterpart of ByteArray2Float: 1.0 gives {&amp;H3F, &amp;H80, 0, 0}, the same
    ''' order as Float2IntArray's two words.
    ''' </summary>
    Public Function Float2ByteArray(ByVal value As Single) As Byte()
        Dim byteArray As Byte() = BitConverter.GetBytes(value)
        Array.Reverse(byteArray)
        Return byteArray
    End Function

    ''' <summary>
    ''' Maps a character to a code; the listed symbols get fixed codes and ∞ is sent as a space
    ''' (32).
    ''' </summary>
    Public Function Unicode2Ascii(ByVal c As Char) As Integer

        Select Case c
            Case "∞"
                Return 32
            Case "α"
                Return 224
            Case "β"
                Return 225
            Case "Γ"
                Return 226
            Case "π"
                Return 227
            Case "Σ"
                Return 228
            Case "σ"
                Return 229
            Case "μ"
                Return 230
            Case "τ"
                Return 231
            Case "Φ"
                Return 232
            Case "Θ"
                Return 233
            Case "Ω"
                Return 234
            Case "δ"
                Return 235
            Case "φ"
                Return 237
            Case "ε"
                Return 238
            Case "°"
                Return 167
            Case Else
                ' Unlisted characters go through Asc, so their code depends on the current ANSI
                ' code page.
                Return Asc(c)
        End Select
    End Function

    ''' <summary>
    ''' Packs s two characters per 16-bit register from reply(pos) on, first character in the low
    ''' byte. Example: "ABC" becomes "ABC" &amp; Chr(0), giving reply(pos) = 66 * 256 + 65 = 16961
    ''' and reply(pos + 1) = 67.
    ''' </summary>
    Public Sub buildWord(ByRef reply As Integer(), ByVal pos As Integer, ByVal s As String)
        Dim i As Integer

        ' Odd length is padded with Chr(0) so the last register is complete.
        If s.Length Mod 2 <> 0 Then s = s & Chr(0)

        ' reply needs at least pos + (length + 1) \ 2 elements; an empty s writes nothing.
        ' Characters go through Asc, not Unicode2Ascii.
        For i = 0 To s.Length / 2 - 1
            reply(pos + i) = Asc(s.Chars(2 * i + 1)) * 256 + Asc(s.Chars(2 * i))
        Next

    End Sub

    ''' <summary>
    ''' Example: &amp;H12345678 shifted by 16 gives &amp;H1234. A count of 32 or more gives 0,
    ''' whereas the &gt;&gt; operator masks it to 0..31.
    ''' </summary>
    Public Function Right_Shift(ByVal valore As UInt32, ByVal nr_bit As Integer) As UInt32
        Return valore \ CLng(2 ^ nr_bit)
    End Function

    ''' <summary>
    ''' 2 ^ nr_bit is a Double, so the product is converted back to UInt32 and a result above
    ''' UInt32.MaxValue overflows instead of losing high bits as &lt;&lt; does. Example: 1 shifted
    ''' by 4 gives 16.
    ''' </summary>
    Public Function Left_Shift(ByVal valore As UInt32, ByVal nr_bit As Integer) As UInt32
        Return valore * 2 ^ nr_bit
    End Function


#End Region

End Module
