Imports System.IO.Ports

''' <summary>
''' Porta seriale del programma, su System.IO.Ports.SerialPort.
''' </summary>
Public Class clsSeriale

    ''' <summary>
    ''' Nothing until Serial_Open; Serial_Close disposes it and sets it back to Nothing.
    ''' </summary>
    Private _port As SerialPort

    Public Function Get_Serial() As String()
        ' Names of the serial ports present on the machine, to choose com from.
        Return SerialPort.GetPortNames()
    End Function

    Public Sub Serial_Open(ByVal com As String, ByVal baud As Integer, ByVal parity As Parity, ByVal dataBits As Integer, ByVal stopBits As StopBits, ByVal timeout As Integer, ByVal handshake As Handshake)
        ' Any port already open is closed and disposed first, so calling again reopens with the
        ' new settings.
        Serial_Close()
        _port = New SerialPort(com, baud, parity, dataBits, stopBits)
        _port.Handshake = handshake
        ' The same timeout in milliseconds applies to both reads and writes.
        _port.ReadTimeout = timeout
        _port.WriteTimeout = timeout
        _port.Open()
    End Sub

    Public Function Serial_isOpen() As Boolean
        Return _port IsNot Nothing AndAlso _port.IsOpen
    End Function

    Public Sub Serial_Close()
        If _port IsNot Nothing Then
            If _port.IsOpen Then _port.Close()
            _port.Dispose()
            _port = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Gives clsModbus direct use of the port; it is Nothing while closed.
    ''' </summary>
    Friend ReadOnly Property Port As SerialPort
        Get
            Return _port
        End Get
    End Property

End Class
