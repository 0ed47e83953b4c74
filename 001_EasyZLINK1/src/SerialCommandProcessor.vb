Imports System.IO.Ports
Imports System.Threading

''' <summary>
''' Client of the Z-LINK1 bootloader on a serial port: finds it, reads the version of the
''' application in its flash, erases the flash page by page and programs the HexImage into it, and
''' restarts the MCU. Erase and programming go on by themselves (each answer sends the next request,
''' on the port's reader thread); the form's timers follow them with getdeletingRegister /
''' getDeletedAllPages and getthisRegister / UpdateAppFW, and Timer5 calls ResponseTimeoutCheck.
''' </summary>
Public Class SerialCommandProcessor

    ' ---- The Z-LINK1 bootloader protocol (the one definition in the program) ----------------------
    ' Line: as the Z-LINK1 application, 9600 baud, no parity, 8 data bits, 2 stop bits.
    ' Frame, request and answer alike: STX (&H02), command, n (0-255), n data bytes, checksum: the
    ' byte that makes command + n + data + checksum sum to 0 (mod 256). Words go high byte first.
    ' The bootloader answers each request with a frame of the same command, whose first data byte
    ' is the status (0 done, 1 refused), then:
    '   &H01 CHECK  request: -                       answer: status               (the bootloader is there)
    '   &H02 INFO   request: -                       answer: status, build word   (the application's, the word at
    '                                                 HexImage.InfoAddr in its flash; FFFF: none, erased)
    '   &H03 ERASE  request: page                    answer: status, page         (PageSize bytes, 0 to PageCount - 1)
    '   &H04 WRITE  request: address word, 1-BlockSize data bytes    answer: status, address word
    '   &H05 RESET  request: -                       answer: status; then the MCU runs the application
    ' The page and address of an answer must be those of the request (a late answer to an earlier
    ' sending is dropped). A request with no answer after ResponseTimeout ms is sent again, up to
    ' MaxRetries times, and then given up.
    Private Const STX As Byte = &H2
    Private Const CmdCheck As Byte = &H1
    Private Const CmdInfo As Byte = &H2
    Private Const CmdErase As Byte = &H3
    Private Const CmdWrite As Byte = &H4
    Private Const CmdReset As Byte = &H5
    Friend Const PageSize As Integer = 512
    Friend Const PageCount As Integer = HexImage.FlashSize \ PageSize
    Friend Const BlockSize As Integer = 64
    Friend Const ResponseTimeout As Integer = 300
    Friend Const MaxRetries As Integer = 2
    ' -------------------------------------------------------------------------------------------------

    Public PortName As String
    Private ReadOnly hex As HexImage
    Private port As SerialPort
    Private reader As Thread
    Private ReadOnly lk As New Object
    Private ReadOnly rx As New List(Of Byte)
    Private pending As Byte()           ' the request waiting for its answer
    Private sentAt As Date
    Private retries As Integer
    Private found As Boolean
    Private output As String = ""
    Private erasePage As Integer
    Private erasing As Boolean
    Private erased As Boolean
    Private writeAddr As Integer
    Private toWrite As New Queue(Of Integer)
    Private writing As Boolean
    Private written As Boolean

    Public Sub New(ByVal image As HexImage)
        hex = image
    End Sub

    Public Sub PortOpen()
        If port IsNot Nothing Then Return
        Dim p As New SerialPort(PortName, 9600, Parity.None, 8, StopBits.Two) With {.ReadTimeout = 50}
        p.Open()
        SyncLock lk
            port = p
            rx.Clear()
        End SyncLock
        reader = New Thread(Sub() ReadLoop(p)) With {.IsBackground = True}
        reader.Start()
    End Sub

    ''' <summary>Closes the port; what was going on (request, erase, programming) ends with it.</summary>
    Public Sub portClose()
        Dim p As SerialPort
        SyncLock lk
            p = port
            port = Nothing
            pending = Nothing
            erasing = False
            erased = False
            writing = False
            written = False
        End SyncLock
        If p Is Nothing Then Return
        reader.Join(1000)
        p.Close()
    End Sub

    Public Sub CloseSerialPort()
        portClose()
    End Sub

    Private Sub ReadLoop(ByVal p As SerialPort)
        Dim buf(255) As Byte
        Do While p Is port
            Try
                Dim n As Integer = p.Read(buf, 0, buf.Length)
                SyncLock lk
                    If p Is port Then
                        For i As Integer = 0 To n - 1
                            rx.Add(buf(i))
                        Next
                        TakeFrames()
                    End If
                End SyncLock
            Catch ex As TimeoutException
            Catch ex As Exception
                Return
            End Try
        Loop
    End Sub

    ''' <summary>Cuts the received bytes into frames (under lk) and hands each good one to Answered.</summary>
    Private Sub TakeFrames()
        Do
            Do While rx.Count > 0 AndAlso rx(0) <> STX
                rx.RemoveAt(0)
            Loop
            If rx.Count < 4 OrElse rx.Count < rx(2) + 4 Then Return
            Dim sum As Integer = 0
            For i As Integer = 1 To rx(2) + 3
                sum += rx(i)
            Next
            If (sum And &HFF) <> 0 Then
                rx.RemoveAt(0)
            Else
                Dim data As Byte() = rx.GetRange(3, rx(2)).ToArray()
                Dim cmd As Byte = rx(1)
                rx.RemoveRange(0, data.Length + 4)
                Answered(cmd, data)
            End If
        Loop
    End Sub

    ''' <summary>An answer arrived (under lk): it completes the pending request and sends the next one of the erase or programming.</summary>
    Private Sub Answered(ByVal cmd As Byte, ByVal data As Byte())
        If pending Is Nothing OrElse cmd <> pending(1) OrElse data.Length < 1 Then Return
        Dim echo As Integer = If(cmd = CmdErase, 1, If(cmd = CmdWrite, 2, 0))
        If data.Length < 1 + echo Then Return
        For i As Integer = 0 To echo - 1
            If data(1 + i) <> pending(3 + i) Then Return
        Next
        pending = Nothing
        If data(0) <> 0 Then Return ' refused: what was going on stops here
        Select Case cmd
            Case CmdCheck
                found = True
            Case CmdInfo
                If data.Length >= 3 Then output = String.Format("{0}", data(1) * 256 + data(2))
            Case CmdErase
                If erasing Then
                    erasePage += 1
                    If erasePage < PageCount Then
                        Send(CmdErase, {CByte(erasePage)})
                    Else
                        erasing = False
                        erased = True
                    End If
                End If
            Case CmdWrite
                If writing Then WriteNext()
        End Select
    End Sub

    ''' <summary>Sends a new request (under lk); it waits for its answer.</summary>
    Private Sub Send(ByVal cmd As Byte, ByVal data As Byte())
        Dim f(data.Length + 3) As Byte
        f(0) = STX
        f(1) = cmd
        f(2) = CByte(data.Length)
        data.CopyTo(f, 3)
        Dim sum As Integer = 0
        For i As Integer = 1 To f.Length - 2
            sum += f(i)
        Next
        f(f.Length - 1) = CByte((256 - (sum And &HFF)) And &HFF)
        rx.Clear()
        pending = f
        retries = 0
        Transmit(f)
    End Sub

    Private Sub Transmit(ByVal f As Byte())
        sentAt = Date.Now
        Try
            If port IsNot Nothing Then port.Write(f, 0, f.Length)
        Catch ex As Exception
            ' not sent: it times out as if unanswered
        End Try
    End Sub

    ''' <summary>Timer5: sends again the request that got no answer in time, or gives it up.</summary>
    Public Sub ResponseTimeoutCheck()
        SyncLock lk
            If pending Is Nothing OrElse (Date.Now - sentAt).TotalMilliseconds < ResponseTimeout Then Return
            If retries < MaxRetries Then
                retries += 1
                Transmit(pending)
            Else
                pending = Nothing
            End If
        End SyncLock
    End Sub

    ''' <summary>The request waiting for an answer is no longer waited for.</summary>
    Public Sub FinishPriorPendingRequest()
        SyncLock lk
            pending = Nothing
        End SyncLock
    End Sub

    ''' <summary>
    ''' The Modbus command (register 100 = Procedura_guidata.cmdBootloader, address 1) that makes the
    ''' running application restart into its bootloader; it is not a bootloader request.
    ''' </summary>
    Public Sub SendModbusEnable()
        Dim m As Byte() = {1, 6, 0, 100, 0, Procedura_guidata.cmdBootloader, 0, 0}
        Dim crc As Integer = clsModbus.CRC16(m, 6)
        m(6) = CByte(crc And &HFF)
        m(7) = CByte(crc >> 8)
        SyncLock lk
            If port IsNot Nothing Then port.Write(m, 0, m.Length)
        End SyncLock
    End Sub

    ''' <summary>True when the bootloader answers (the wait drives the timeouts itself).</summary>
    Public Function CheckBL() As Boolean
        SyncLock lk
            found = False
            Send(CmdCheck, {})
        End SyncLock
        Do While pending IsNot Nothing
            Thread.Sleep(10)
            ResponseTimeoutCheck()
        Loop
        Return found
    End Function

    ''' <summary>Asks the version of the application in the flash; getOutput has it once answered.</summary>
    Public Sub GetInfo()
        SyncLock lk
            output = ""
            Send(CmdInfo, {})
        End SyncLock
    End Sub

    ''' <summary>The version GetInfo got, "65535" when the flash holds none, "" without an answer.</summary>
    Public Function getOutput() As String
        Return output
    End Function

    ''' <summary>Starts erasing the flash, page 0 to PageCount - 1.</summary>
    Public Sub DeleteAll()
        SyncLock lk
            writing = False
            erased = False
            erasing = True
            erasePage = 0
            Send(CmdErase, {0})
        End SyncLock
    End Sub

    Public Function getDeletedAllPages() As Boolean
        Return erased
    End Function

    ''' <summary>The page being erased, PageCount (128) when all are.</summary>
    Public Function getdeletingRegister() As Integer
        Return erasePage
    End Function

    ''' <summary>Starts programming the image, AppFWstartAddr to AppFWendAddr in BlockSize blocks (blocks left erased are skipped).</summary>
    Public Sub UpdateFirmware()
        SyncLock lk
            erasing = False
            written = False
            toWrite.Clear()
            For a As Integer = hex.AppFWstartAddr To hex.AppFWendAddr - 1 Step BlockSize
                For i As Integer = a To Math.Min(a + BlockSize, hex.AppFWendAddr) - 1
                    If hex.Image(i) <> &HFF Then
                        toWrite.Enqueue(a)
                        Exit For
                    End If
                Next
            Next
            writing = True
            WriteNext()
        End SyncLock
    End Sub

    Private Sub WriteNext()
        If toWrite.Count = 0 Then
            writing = False
            written = True
            Return
        End If
        writeAddr = toWrite.Dequeue()
        Dim n As Integer = Math.Min(BlockSize, hex.AppFWendAddr - writeAddr)
        Dim data(n + 1) As Byte
        data(0) = CByte(writeAddr >> 8)
        data(1) = CByte(writeAddr And &HFF)
        Array.Copy(hex.Image, writeAddr, data, 2, n)
        Send(CmdWrite, data)
    End Sub

    Public Function UpdateAppFW() As Boolean
        Return written
    End Function

    ''' <summary>The address of the block being written.</summary>
    Public Function getthisRegister() As Integer
        Return writeAddr
    End Function

    ''' <summary>Restarts the MCU (the bootloader runs the application); what was going on stops.</summary>
    Public Sub SendResetMCU()
        SyncLock lk
            erasing = False
            writing = False
            Send(CmdReset, {})
        End SyncLock
    End Sub

End Class
