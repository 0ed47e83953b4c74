''' <summary>
''' Master Modbus RTU sulla porta di clsSeriale: funzioni 03, 06 e 16 con CRC-16 e ritentativi.
''' Ogni funzione ritorna un array vuoto quando non arriva una risposta valida.
''' </summary>
Public Class clsModbus

    ''' <summary>
    ''' The port wrapper set by Modbus_setSerial. Every request reads its Port, so it must be set,
    ''' and the port opened, before any call.
    ''' </summary>
    Private _serial As clsSeriale
    ''' <summary>
    ''' Slave address sent in byte 0 of every request; a reply is accepted only when its byte 0
    ''' equals it.
    ''' </summary>
    Public Address As Integer = 1
    ''' <summary>
    ''' Milliseconds each attempt waits for the whole reply after sending.
    ''' </summary>
    Public Timeout As Integer = 300
    ''' <summary>
    ''' Attempts per request; a value below 1 still gives one attempt.
    ''' </summary>
    Public nRetry As Integer = 1

    Public Sub Modbus_setSerial(ByVal s As clsSeriale)
        _serial = s
    End Sub

    Public Function Read_Holding_Registers(ByVal start As Integer, ByVal count As Integer) As Integer()
        ' Function 03 with start and count big-endian. The expected reply is address, function,
        ' byte count, 2*count data bytes and 2 CRC bytes, e.g. count 4 gives 13 bytes.
        Dim reply As Byte() = Request(New Byte() {CByte(Address), 3, CByte(start \ 256), CByte(start And 255), CByte(count \ 256), CByte(count And 255)}, 5 + 2 * count)
        ' An empty reply, or a byte count other than 2*count, yields an empty array.
        If reply.Length = 0 OrElse reply(2) <> 2 * count Then Return New Integer() {}
        Dim values(count - 1) As Integer
        For i As Integer = 0 To count - 1
            ' Each register is high byte times 256 plus low byte, e.g. 0x01 0x2C gives 300.
            values(i) = reply(3 + 2 * i) * 256 + reply(4 + 2 * i)
        Next
        Return values
    End Function

    Public Function Write_Single_Register(ByVal register As Integer, ByVal value As Integer) As Byte()
        ' Function 06 answers by echoing the request, so the reply is 8 bytes; only the low 16
        ' bits of value are sent.
        Return Request(New Byte() {CByte(Address), 6, CByte(register \ 256), CByte(register And 255), CByte((value \ 256) And 255), CByte(value And 255)}, 8)
    End Function

    Public Function Write_Multiple_Register(ByVal start As Integer, ByVal count As Integer, ByVal values As Integer()) As Byte()
        ' A 7-byte header plus 2 bytes per register; Request appends the CRC.
        Dim frame(6 + 2 * count) As Byte
        frame(0) = CByte(Address)
        frame(1) = 16
        frame(2) = CByte(start \ 256)
        frame(3) = CByte(start And 255)
        frame(4) = CByte(count \ 256)
        frame(5) = CByte(count And 255)
        frame(6) = CByte(2 * count)
        For i As Integer = 0 To count - 1
            ' Each value is split high byte first, keeping its low 16 bits.
            frame(7 + 2 * i) = CByte((values(i) \ 256) And 255)
            frame(8 + 2 * i) = CByte(values(i) And 255)
        Next
        ' The function 16 reply is address, function, start, count and CRC: 8 bytes.
        Return Request(frame, 8)
    End Function

    ''' <summary>
    ''' Invia la richiesta con il CRC e attende replyLength byte (risposta valida dello stesso
    ''' indirizzo e funzione), fino a nRetry tentativi.
    ''' </summary>
    Private Function Request(ByVal frame As Byte(), ByVal replyLength As Integer) As Byte()
        ' The request plus two CRC bytes, low byte first as Modbus RTU sends it.
        Dim tx(frame.Length + 1) As Byte
        Array.Copy(frame, tx, frame.Length)
        Dim crc As Integer = CRC16(frame, frame.Length)
        tx(frame.Length) = CByte(crc And 255)
        tx(frame.Length + 1) = CByte(crc \ 256)
        Dim port = _serial.Port
        For attempt As Integer = 1 To Math.Max(nRetry, 1)
            Try
                ' Stale bytes are dropped so the reply is not mixed with earlier traffic.
                port.DiscardInBuffer()
                port.Write(tx, 0, tx.Length)
                Dim rx(replyLength - 1) As Byte
                Dim n As Integer = 0
                Dim deadline As Date = Date.Now.AddMilliseconds(Timeout)
                ' Bytes are gathered until replyLength arrive or Timeout elapses, polling every 2
                ' ms while nothing is waiting.
                Do While n < replyLength AndAlso Date.Now < deadline
                    If port.BytesToRead > 0 Then
                        ' Reads at most what is still missing, so rx is never overrun.
                        n += port.Read(rx, n, Math.Min(port.BytesToRead, replyLength - n))
                        ' un'eccezione Modbus (funzione Or &H80) e' lunga 5 byte
                        If n >= 2 AndAlso (rx(1) And &H80) <> 0 Then Exit Do
                    Else
                        Threading.Thread.Sleep(2)
                    End If
                Loop
                ' A reply is returned only when it is complete, comes from the addressed slave
                ' with the same function, and its last two bytes match the CRC of the rest. An
                ' exception reply stops short of replyLength, so it leads to the next attempt.
                If n = replyLength AndAlso rx(0) = frame(0) AndAlso rx(1) = frame(1) AndAlso CRC16(rx, n - 2) = rx(n - 2) + rx(n - 1) * 256 Then
                    Return rx
                End If
            Catch ex As TimeoutException
            End Try
        Next
        ' Every attempt failed.
        Return New Byte() {}
    End Function

    Public Shared Function CRC16(ByVal data As Byte(), ByVal length As Integer) As Integer
        ' Modbus CRC-16 starts at 0xFFFF. Each byte is XORed in, then shifted right eight times,
        ' XORing 0xA001 whenever the bit shifted out is 1.
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To length - 1
            crc = crc Xor data(i)
            For b As Integer = 1 To 8
                If (crc And 1) <> 0 Then
                    crc = (crc >> 1) Xor &HA001
                Else
                    crc >>= 1
                End If
            Next
        Next
        Return crc
    End Function

End Class
