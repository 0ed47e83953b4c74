' Stand-in for the S401 device: a Modbus RTU slave (functions 03, 06, 16) on one end of a socat pty
' pair, answering from its own table of holding registers. Run under mono with stubs/ptyshim preloaded.
' With --mode zlink1 it stands for the Z-LINK1 instead, with its bootloader (ZLink1Bootloader.vb).
'
'   mono ModbusSlave.exe PORT [--address 1] [--baud 38400] [--parity none|even|odd] [--stopbits 1|2]
'        [--peer /dev/ttyUSBnn] [--mode s401|zlink1] [--fw 3] [--size 4096] [--reg N=V]... [--data FILE]
'        [--dump FILE] [--verbose] [--bad-crc]
'
' PORT: this end of the pair. --peer: the other end (the program's); when given, a frame sent from
' there at another baud or parity is noise and gets no answer. --reg and --data set registers
' ("N=V" lines, # comments); the data file is read again whenever it changes and all its lines applied.
' --dump: the register table ("N=V" lines, zero registers left out) is written there at start, after
' each write frame and after each data file change. --bad-crc: every answer goes out with a wrong
' CRC (a line fault, for the master's CRC check).

Module Program

    ''' <summary>The protocol spoken on the line now (a mode may switch it, e.g. to a bootloader).</summary>
    Public Protocol As ILinkProtocol
    Public Verbose As Boolean

    Function Main(args As String()) As Integer
        Dim opt As New Dictionary(Of String, String) From {
            {"--address", "1"}, {"--baud", "38400"}, {"--parity", "none"}, {"--stopbits", "1"},
            {"--mode", "s401"}, {"--fw", "3"}, {"--size", "4096"}}
        Dim regs As New List(Of String)
        Dim badCrc As Boolean
        Dim portName As String = Nothing
        Dim i As Integer = 0
        While i < args.Length
            If args(i) = "--verbose" Then
                Verbose = True
            ElseIf args(i) = "--bad-crc" Then
                badCrc = True
            ElseIf args(i) = "--reg" AndAlso i + 1 < args.Length Then
                i += 1 : regs.Add(args(i))
            ElseIf opt.ContainsKey(args(i)) OrElse {"--peer", "--data", "--dump"}.Contains(args(i)) Then
                If i + 1 >= args.Length Then Return Usage("missing value for " & args(i))
                opt(args(i)) = args(i + 1) : i += 1
            ElseIf portName Is Nothing AndAlso Not args(i).StartsWith("--") Then
                portName = args(i)
            Else
                Return Usage("unknown argument " & args(i))
            End If
            i += 1
        End While
        If portName Is Nothing Then Return Usage("missing PORT")

        Dim table As New RegisterTable(CInt(opt("--size")))
        Dim slave As New RtuSlave(CInt(opt("--address")), table) With {.BadCrc = badCrc}
        Select Case opt("--mode")
            Case "s401"
                ' identity checked by the program: high byte 0x25, low byte the firmware revision;
                ' the reading record slots 100-359 start empty
                table.Values(0) = &H2500 Or (CInt(opt("--fw")) And 255)
                ' the configuration it leaves the factory with, as the program's factory reset writes it from
                ' default.s401: slave address 1, no parity / 9600 baud, delay 0; master 500 ms, no parity /
                ' 9600 baud, 20 ms; English, 1 measure, contrast 8; autoscroll off; password "0000"
                Array.Copy({&H100, &H600, &H3200, &H302, &H188, 0, &H3030, &H3030}, 0, table.Values, 1, 8)
                For r As Integer = 100 To 359
                    table.Values(r) = &HFFFF
                Next
            Case "zlink1"
                ' identity checked by the program: register 0 = 0x5A31, register 1 = the firmware
                ' version (the build of the application in its flash; 65535: none, the bootloader runs)
                table.Values(0) = &H5A31
                table.Values(1) = CInt(opt("--fw"))
                ' the application's command register 100: 7 clears the read-failure counter (200), 8 the
                ' write-failure counter (201); the test registers from 200 are set with --reg or --data
                Dim write As Func(Of Byte(), Byte()) = slave.Handlers(6)
                slave.Handlers(6) = Function(f As Byte()) As Byte()
                                        Dim answer As Byte() = write(f)
                                        Dim cmd As Integer = f(4) * 256 + f(5)
                                        If answer IsNot Nothing AndAlso f(2) * 256 + f(3) = 100 AndAlso (cmd = 7 OrElse cmd = 8) Then table.Write(If(cmd = 7, 200, 201), {0})
                                        Return answer
                                    End Function
                Protocol = ZLink1Bootloader.Attach(slave, CInt(opt("--fw")))
            Case Else
                Return Usage("unknown mode " & opt("--mode"))
        End Select
        If Protocol Is Nothing Then Protocol = slave
        For Each r In regs
            If Not table.Apply(r) Then Return Usage("bad --reg " & r)
        Next
        table.DataPath = If(opt.ContainsKey("--data"), opt("--data"), Nothing)
        table.DumpPath = If(opt.ContainsKey("--dump"), opt("--dump"), Nothing)

        If Not {"none", "even", "odd"}.Contains(opt("--parity").ToLower()) Then Return Usage("bad --parity " & opt("--parity"))
        Dim parity As Parity = CType([Enum].Parse(GetType(Parity), opt("--parity"), True), Parity)
        Dim stopBits As StopBits = If(opt("--stopbits") = "2", StopBits.Two, StopBits.One)
        Dim line As New SerialLine(portName, CInt(opt("--baud")), parity, stopBits, If(opt.ContainsKey("--peer"), opt("--peer"), Nothing))
        table.ReloadIfChanged(True)
        Console.WriteLine("{0} stand-in on {1}: address {2}, {3} baud, parity {4}, stop bits {5}", opt("--mode"), portName, opt("--address"), opt("--baud"), parity, opt("--stopbits"))

        Dim buf(511) As Byte
        Do
            Dim n As Integer = line.Read(buf)
            table.ReloadIfChanged(False)
            If n = 0 Then
                Protocol.Silence()
                If Not File.Exists(portName) Then Return 0 ' the pty pair is gone
            ElseIf Not line.PeerMatches() Then
                Protocol.Silence()
                Log("noise ({0} bytes sent at other line settings)", n)
            Else
                Dim answer As Byte() = Protocol.Receive(buf, n)
                If answer.Length > 0 Then line.Write(answer)
            End If
        Loop
    End Function

    Private Function Usage(msg As String) As Integer
        Console.Error.WriteLine("ModbusSlave: " & msg)
        Console.Error.WriteLine("usage: ModbusSlave.exe PORT [--address N] [--baud N] [--parity none|even|odd] [--stopbits 1|2] [--peer PATH] [--mode s401|zlink1] [--fw N] [--size N] [--reg N=V]... [--data FILE] [--dump FILE] [--verbose] [--bad-crc]")
        Return 2
    End Function

    Public Sub Log(format As String, ParamArray args As Object())
        If Verbose Then Console.WriteLine(Date.Now.ToString("HH:mm:ss.fff ") & String.Format(format, args))
    End Sub

    Public Function Hex(data As IEnumerable(Of Byte)) As String
        Return String.Join(" ", data.Select(Function(b) b.ToString("X2")))
    End Function

End Module
