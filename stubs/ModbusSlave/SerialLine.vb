' Part of the S401 device stand-in: its end of the serial line (a socat pty pair), opened with
' SerialPort (stubs/ptyshim preloaded). A pty carries bytes at any setting, so the line settings
' the program chose are read from its end of the pair (--peer) the way stubs/ptyshim leaves them
' there: the speed, CMSPAR for parity on, PARODD for odd. Frames sent at other settings are noise.

Public Class SerialLine

    ''' <summary>Silence that ends a frame (ms); also how long Read waits.</summary>
    Public Const Gap As Integer = 30
    Private ReadOnly port As SerialPort
    Private ReadOnly peer As String

    <DllImport("libc", EntryPoint:="open", SetLastError:=True)>
    Private Shared Function SysOpen(path As String, flags As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="ioctl", SetLastError:=True)>
    Private Shared Function SysIoctl(fd As Integer, request As ULong, buf As Byte()) As Integer
    End Function
    <DllImport("libc", EntryPoint:="close")>
    Private Shared Function SysClose(fd As Integer) As Integer
    End Function
    Private Const O_NONBLOCK_NOCTTY As Integer = &H800 Or &H100
    Private Const TCGETS2 As ULong = &H802C542AUL ' struct termios2: c_cflag at 8, c_ospeed at 40
    Private Const PARODD As UInteger = &O1000UI
    Private Const CMSPAR As UInteger = &O10000000000UI

    Public Sub New(name As String, baud As Integer, parity As Parity, stopBits As StopBits, peer As String)
        Me.peer = peer
        port = New SerialPort(name, baud, parity, 8, stopBits) With {.ReadTimeout = Gap}
        port.Open()
        port.DiscardInBuffer() ' bytes sent before the device was on
    End Sub

    ''' <summary>Bytes received into buf; 0 after a silence of Gap ms.</summary>
    Public Function Read(buf As Byte()) As Integer
        Dim t0 As Date = Date.Now
        Try
            Return port.Read(buf, 0, buf.Length)
        Catch ex As TimeoutException
        Catch ex As IO.IOException ' e.g. EAGAIN, or the pair is gone (the caller checks)
        End Try
        If (Date.Now - t0).TotalMilliseconds < Gap \ 2 Then Threading.Thread.Sleep(Gap)
        Return 0
    End Function

    Public Sub Write(data As Byte())
        port.Write(data, 0, data.Length)
    End Sub

    ''' <summary>True when the peer end is set to this end's speed and parity (or no peer was given).</summary>
    Public Function PeerMatches() As Boolean
        If peer Is Nothing Then Return True
        Dim fd As Integer = SysOpen(peer, O_NONBLOCK_NOCTTY)
        If fd < 0 Then Return True
        Dim t(43) As Byte
        Dim ok As Boolean = SysIoctl(fd, TCGETS2, t) = 0
        SysClose(fd)
        If Not ok Then Return True
        Dim cflag As UInteger = BitConverter.ToUInt32(t, 8)
        Dim speed As Integer = CInt(BitConverter.ToUInt32(t, 40))
        Dim p As Parity = If((cflag And CMSPAR) = 0, Parity.None, If((cflag And PARODD) <> 0, Parity.Odd, Parity.Even))
        Return speed = port.BaudRate AndAlso p = port.Parity
    End Function

End Class
