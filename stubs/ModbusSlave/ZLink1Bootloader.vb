' Part of the device stand-in, started as a Z-LINK1 (--mode zlink1): the Z-LINK1's bootloader and
' its flash. Writing 9 to the application's command register 100 (the program's sendModbusToBL)
' restarts it into this bootloader, which then speaks the program's bootloader protocol (written
' at the top of 001_EasyZLINK1/src/SerialCommandProcessor.vb) on the same line: it reports the
' build of the application in its flash, erases pages, programs bytes, and its RESET runs the
' application again, which then reports that build as its firmware version (register 1). A flash
' with no application (build FFFF, e.g. --fw 65535, or erased and not programmed) keeps the
' bootloader running.

Public Class ZLink1Bootloader
    Implements ILinkProtocol

    ' The Z-LINK1 flash: 64 KB in pages of 512 bytes; the application's build word at &H80.
    Private Const FlashSize As Integer = &H10000
    Private Const PageSize As Integer = 512
    Private Const InfoAddr As Integer = &H80
    ' Flash timing: erasing a page, writing a byte (ms).
    Private Const EraseMs As Integer = 20
    Private Const WriteByteMs As Double = 1

    Private Shared flash(FlashSize - 1) As Byte
    Private ReadOnly app As RtuSlave
    Private ReadOnly buffer As New List(Of Byte)

    ''' <summary>
    ''' The Z-LINK1 application runs (slave), its flash holding build fw: the command that restarts
    ''' it into the bootloader is hooked to its register writes. Returns the protocol to start with.
    ''' </summary>
    Public Shared Function Attach(slave As RtuSlave, fw As Integer) As ILinkProtocol
        For i As Integer = 0 To FlashSize - 1
            flash(i) = &HFF
        Next
        flash(InfoAddr) = CByte(fw >> 8 And 255)
        flash(InfoAddr + 1) = CByte(fw And 255)
        Dim write As Func(Of Byte(), Byte()) = slave.Handlers(6)
        slave.Handlers(6) = Function(f As Byte()) As Byte()
                                Dim answer As Byte() = write(f)
                                If answer IsNot Nothing AndAlso f(2) * 256 + f(3) = 100 AndAlso f(4) * 256 + f(5) = 9 Then
                                    Program.Log("restart into the bootloader")
                                    Program.Protocol = New ZLink1Bootloader(slave)
                                End If
                                Return answer
                            End Function
        Return If(Build() = &HFFFF, CType(New ZLink1Bootloader(slave), ILinkProtocol), slave)
    End Function

    Private Sub New(app As RtuSlave)
        Me.app = app
    End Sub

    Private Shared Function Build() As Integer
        Return flash(InfoAddr) * 256 + flash(InfoAddr + 1)
    End Function

    Public Sub Silence() Implements ILinkProtocol.Silence
        buffer.Clear()
    End Sub

    ''' <summary>Frames: STX (2), command, n, n data bytes, checksum (command..checksum sum to 0).</summary>
    Public Function Receive(data As Byte(), count As Integer) As Byte() Implements ILinkProtocol.Receive
        For i As Integer = 0 To count - 1
            buffer.Add(data(i))
        Next
        Dim out As New List(Of Byte)
        Do
            Do While buffer.Count > 0 AndAlso buffer(0) <> 2
                buffer.RemoveAt(0)
            Loop
            If buffer.Count < 4 OrElse buffer.Count < buffer(2) + 4 Then Exit Do
            Dim frame As Byte() = buffer.GetRange(0, buffer(2) + 4).ToArray()
            If frame.Skip(1).Sum(Function(b) CInt(b)) Mod 256 <> 0 Then
                Program.Log("bootloader: bad checksum, ignored: {0}", Hex(buffer))
                buffer.RemoveAt(0)
                Continue Do
            End If
            buffer.RemoveRange(0, frame.Length)
            Dim answer As Byte() = Handle(frame(1), frame.Skip(3).Take(frame(2)).ToArray())
            Program.Log("bootloader rx {0}{1}", Hex(frame), If(answer Is Nothing, "  (no answer)", ""))
            If answer IsNot Nothing Then
                Dim f As New List(Of Byte) From {2, frame(1), CByte(answer.Length)}
                f.AddRange(answer)
                f.Add(CByte((256 - f.Skip(1).Sum(Function(b) CInt(b)) Mod 256) Mod 256))
                Program.Log("bootloader tx {0}", Hex(f))
                out.AddRange(f)
            End If
        Loop
        Return out.ToArray()
    End Function

    ''' <summary>The answer's data (status first) to one request; Nothing for an unknown command.</summary>
    Private Function Handle(cmd As Byte, d As Byte()) As Byte()
        Select Case cmd
            Case 1 ' CHECK
                Return {0}
            Case 2 ' INFO
                Return {0, flash(InfoAddr), flash(InfoAddr + 1)}
            Case 3 ' ERASE page
                If d.Length <> 1 OrElse (d(0) + 1) * PageSize > FlashSize Then Return {1, If(d.Length > 0, d(0), CByte(0))}
                Threading.Thread.Sleep(EraseMs)
                For a As Integer = d(0) * PageSize To (d(0) + 1) * PageSize - 1
                    flash(a) = &HFF
                Next
                Return {0, d(0)}
            Case 4 ' WRITE address, bytes: flash bits only go from 1 to 0
                If d.Length < 2 Then Return {1, 0, 0}
                Dim addr As Integer = d(0) * 256 + d(1)
                If d.Length < 3 OrElse d.Length > 66 OrElse addr + d.Length - 2 > FlashSize Then Return {1, d(0), d(1)}
                Threading.Thread.Sleep(CInt(WriteByteMs * (d.Length - 2)))
                For i As Integer = 2 To d.Length - 1
                    flash(addr + i - 2) = flash(addr + i - 2) And d(i)
                Next
                Return {0, d(0), d(1)}
            Case 5 ' RESET: the application runs when the flash holds one
                If Build() <> &HFFFF Then
                    app.Table.Write(1, {Build()})
                    Program.Protocol = app
                    Program.Log("reset: application build {0} runs", Build())
                Else
                    Program.Log("reset: no application in the flash, the bootloader stays")
                End If
                Return {0}
        End Select
        Return Nothing
    End Function

End Class
