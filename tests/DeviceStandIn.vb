''' <summary>
''' Test fixture: the S401 device stand-in (stubs/ModbusSlave, built beforehand) on one end of a socat
''' pty pair whose other end is /dev/ttyUSB&lt;tty&gt;, where the program's SerialPort finds it. The test
''' process runs with stubs/ptyshim/ptyshim.so preloaded (the stand-in gets it too). Dispose stops both.
''' </summary>
Public Class DeviceStandIn
    Implements IDisposable

    ''' <summary>The program's end of the pair, e.g. /dev/ttyUSB90.</summary>
    Public ReadOnly PortName As String
    Private ReadOnly devPath, dataPath, dumpPath As String
    Private ReadOnly socat, slave As Diagnostics.Process
    Private ReadOnly output As New Text.StringBuilder
    Private changes As Integer

    ''' <param name="extraArgs">further stand-in options, e.g. "--fw 4 --reg 41=123 --stopbits 2"</param>
    Public Sub New(tty As Integer, Optional address As Integer = 1, Optional baud As Integer = 38400, Optional parity As String = "none", Optional extraArgs As String = "")
        Dim root As String = RepoRoot()
        PortName = "/dev/ttyUSB" & tty
        devPath = "/tmp/standin-dev-" & tty
        dataPath = "/tmp/standin-" & tty & ".data"
        dumpPath = "/tmp/standin-" & tty & ".dump"
        IO.File.Delete(dumpPath)
        IO.File.WriteAllText(dataPath, "")
        Try
            socat = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}", PortName, devPath)) With {.UseShellExecute = False})
            WaitFor(Function() IO.File.Exists(PortName) AndAlso IO.File.Exists(devPath), "socat pair " & PortName)
            Dim psi As New Diagnostics.ProcessStartInfo("mono", String.Format("""{0}"" {1} --peer {2} --address {3} --baud {4} --parity {5} --data {6} --dump {7} --verbose {8}",
                IO.Path.Combine(root, "stubs/ModbusSlave/bin/Debug/net48/ModbusSlave.exe"), devPath, PortName, address, baud, parity, dataPath, dumpPath, extraArgs)) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
            psi.EnvironmentVariables("LD_PRELOAD") = IO.Path.Combine(root, "stubs/ptyshim/ptyshim.so")
            slave = New Diagnostics.Process With {.StartInfo = psi}
            AddHandler slave.OutputDataReceived, AddressOf Collect
            AddHandler slave.ErrorDataReceived, AddressOf Collect
            slave.Start()
            slave.BeginOutputReadLine()
            slave.BeginErrorReadLine()
            WaitFor(Function() IO.File.Exists(dumpPath) OrElse slave.HasExited, "stand-in start")
            If slave.HasExited Then
                slave.WaitForExit()
                Throw New InvalidOperationException("stand-in did not start: " & Log)
            End If
        Catch
            Dispose()
            Throw
        End Try
    End Sub

    Private Sub Collect(sender As Object, e As Diagnostics.DataReceivedEventArgs)
        SyncLock output
            output.AppendLine(e.Data)
        End SyncLock
    End Sub

    ''' <summary>The stand-in's output: each frame received and answered, noise, data file changes.</summary>
    Public ReadOnly Property Log As String
        Get
            SyncLock output
                Return output.ToString()
            End SyncLock
        End Get
    End Property

    ''' <summary>The stand-in's holding registers start..start+count-1, as it holds them now.</summary>
    Public Function Registers(start As Integer, count As Integer) As Integer()
        Dim table(65535) As Integer
        Dim lines As String() = Nothing
        WaitFor(Function()
                    Try
                        lines = IO.File.ReadAllLines(dumpPath)
                        Return True
                    Catch ex As IO.IOException
                        Return False
                    End Try
                End Function, "register dump")
        For Each l In lines
            Dim p As Integer = l.IndexOf("="c)
            If p > 0 Then table(CInt(l.Substring(0, p))) = CInt(l.Substring(p + 1))
        Next
        Return table.Skip(start).Take(count).ToArray()
    End Function

    Public Function Register(n As Integer) As Integer
        Return Registers(n, 1)(0)
    End Function

    ''' <summary>Changes a register in the running stand-in (as the device itself would) and waits until it holds it.</summary>
    Public Sub SetRegister(n As Integer, value As Integer)
        changes += 1
        IO.File.WriteAllText(dataPath & ".tmp", String.Format("# change {0}{1}{2}={3}{1}", changes, vbLf, n, value))
        IO.File.Replace(dataPath & ".tmp", dataPath, Nothing)
        WaitFor(Function() Register(n) = value, "register " & n & " set")
    End Sub

    Private Sub WaitFor(condition As Func(Of Boolean), what As String)
        Dim deadline As Date = Date.Now.AddSeconds(20)
        Do Until condition()
            If Date.Now > deadline Then Throw New TimeoutException("DeviceStandIn: " & what & Environment.NewLine & Log)
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>The repository folder: the first folder holding stubs/ModbusSlave above the tests dll or the current folder.</summary>
    Private Shared Function RepoRoot() As String
        For Each start In {AppDomain.CurrentDomain.BaseDirectory, Environment.CurrentDirectory}
            Dim d As IO.DirectoryInfo = New IO.DirectoryInfo(start)
            While d IsNot Nothing
                If IO.File.Exists(IO.Path.Combine(d.FullName, "stubs/ModbusSlave/bin/Debug/net48/ModbusSlave.exe")) Then Return d.FullName
                d = d.Parent
            End While
        Next
        Throw New IO.FileNotFoundException("stubs/ModbusSlave/bin/Debug/net48/ModbusSlave.exe not found: build stubs/ModbusSlave first")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In {slave, socat}
            Try
                If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill() : p.WaitForExit(5000)
            Catch ex As InvalidOperationException
            End Try
        Next
        For Each f In {PortName, devPath, dataPath, dumpPath}
            IO.File.Delete(f)
        Next
    End Sub

End Class
