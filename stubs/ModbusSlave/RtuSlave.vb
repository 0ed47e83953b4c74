' Part of the S401 device stand-in: the Modbus RTU slave. It cuts the received bytes into frames by
' their function code's length (a silence on the line drops an incomplete frame), checks the
' CRC-16, answers 03, 06 and 16 at its address from the register table, and stays silent to other
' addresses, bad CRCs and functions it has no handler for.

''' <summary>A protocol spoken on the line: the Modbus slave, or later another one (e.g. a bootloader).</summary>
Public Interface ILinkProtocol
    ''' <summary>Takes received bytes; returns the bytes to send back (empty when nothing is due).</summary>
    Function Receive(data As Byte(), count As Integer) As Byte()
    ''' <summary>The line was silent for an inter-frame gap.</summary>
    Sub Silence()
End Interface

Public Class RtuSlave
    Implements ILinkProtocol

    Public Address As Integer
    Public Table As RegisterTable
    ''' <summary>Answers go out with a wrong CRC (a line fault).</summary>
    Public BadCrc As Boolean
    ''' <summary>Handlers by function code: request without CRC in, answer without CRC out (Nothing: no answer).</summary>
    Public Handlers As New Dictionary(Of Byte, Func(Of Byte(), Byte()))
    Private ReadOnly buffer As New List(Of Byte)

    Public Sub New(address As Integer, table As RegisterTable)
        Me.Address = address
        Me.Table = table
        Handlers(3) = AddressOf ReadHoldingRegisters
        Handlers(6) = AddressOf WriteSingleRegister
        Handlers(16) = AddressOf WriteMultipleRegisters
    End Sub

    Public Sub Silence() Implements ILinkProtocol.Silence
        If buffer.Count > 0 Then Program.Log("dropped incomplete frame: {0}", Hex(buffer))
        buffer.Clear()
    End Sub

    Public Function Receive(data As Byte(), count As Integer) As Byte() Implements ILinkProtocol.Receive
        For i As Integer = 0 To count - 1
            buffer.Add(data(i))
        Next
        Dim out As New List(Of Byte)
        Do
            Dim length As Integer = FrameLength()
            If length = 0 OrElse buffer.Count < length Then Exit Do ' 0: unknown function, wait for silence
            Dim frame As Byte() = buffer.GetRange(0, length).ToArray()
            If CRC16(frame, length - 2) <> frame(length - 2) + 256 * frame(length - 1) Then
                Program.Log("bad CRC, ignored: {0}", Hex(buffer))
                buffer.Clear()
                Exit Do
            End If
            buffer.RemoveRange(0, length)
            Dim request(length - 3) As Byte
            Array.Copy(frame, request, length - 2)
            Dim answer As Byte() = Nothing
            If frame(0) = Address AndAlso Handlers.ContainsKey(frame(1)) Then answer = Handlers(frame(1))(request)
            Program.Log("rx {0}{1}", Hex(frame), If(answer Is Nothing, "  (no answer)", ""))
            If answer IsNot Nothing Then
                Dim crc As Integer = CRC16(answer, answer.Length) Xor If(BadCrc, &HFFFF, 0)
                answer = answer.Concat({CByte(crc And 255), CByte(crc >> 8)}).ToArray()
                Program.Log("tx {0}", Hex(answer))
                out.AddRange(answer)
            End If
        Loop
        Return out.ToArray()
    End Function

    ''' <summary>Length of the request frame at the start of the buffer (CRC included), 0 if unknown.</summary>
    Private Function FrameLength() As Integer
        If buffer.Count < 2 Then Return 2
        Select Case buffer(1)
            Case 1 To 6 : Return 8
            Case 15, 16 : Return If(buffer.Count < 7, 9, 9 + buffer(6))
            Case Else : Return 0
        End Select
    End Function

    Private Shared Function Word(f As Byte(), i As Integer) As Integer
        Return f(i) * 256 + f(i + 1)
    End Function

    Private Function Exception(f As Byte(), code As Byte) As Byte()
        Return {f(0), CByte(f(1) Or &H80), code}
    End Function

    Private Function ReadHoldingRegisters(f As Byte()) As Byte()
        Dim start As Integer = Word(f, 2), count As Integer = Word(f, 4)
        If count < 1 OrElse count > 125 Then Return Exception(f, 3)
        If start + count > Table.Size Then Return Exception(f, 2)
        Dim a(2 + 2 * count) As Byte
        a(0) = f(0) : a(1) = 3 : a(2) = CByte(2 * count)
        For i As Integer = 0 To count - 1
            a(3 + 2 * i) = CByte(Table.Values(start + i) >> 8)
            a(4 + 2 * i) = CByte(Table.Values(start + i) And 255)
        Next
        Return a
    End Function

    Private Function WriteSingleRegister(f As Byte()) As Byte()
        Dim reg As Integer = Word(f, 2)
        If reg >= Table.Size Then Return Exception(f, 2)
        Table.Write(reg, {Word(f, 4)})
        Return f
    End Function

    Private Function WriteMultipleRegisters(f As Byte()) As Byte()
        Dim start As Integer = Word(f, 2), count As Integer = Word(f, 4)
        If count < 1 OrElse count > 123 OrElse f(6) <> 2 * count Then Return Exception(f, 3)
        If start + count > Table.Size Then Return Exception(f, 2)
        Dim values(count - 1) As Integer
        For i As Integer = 0 To count - 1
            values(i) = Word(f, 7 + 2 * i)
        Next
        Table.Write(start, values)
        Return f.Take(6).ToArray()
    End Function

    Public Shared Function CRC16(data As Byte(), length As Integer) As Integer
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To length - 1
            crc = crc Xor data(i)
            For b As Integer = 1 To 8
                crc = If((crc And 1) <> 0, (crc >> 1) Xor &HA001, crc >> 1)
            Next
        Next
        Return crc
    End Function

End Class
