''' <summary>
''' Un punto analogico remote IO: sorgente e destinazione (dispositivo, nome, tipo, indirizzo e
''' registro Modbus), scala (0..1 campo d'ingresso, 2..3 d'uscita) e fault.
''' New(Nothing, Nothing, Nothing) dà un punto vuoto; altrimenti i valori scelti nei tre dialoghi.
''' </summary>
Public Class clsAnalogica
    Public tipo As Integer
    Public srgDispositivo As Integer
    Public srgNome As String = ""
    Public srgMBtype As Integer
    Public srgMBaddr As Integer
    Public srgMBreg As Integer
    Public dstDispositivo As Integer
    Public dstNome As String = ""
    Public dstMBtype As Integer
    Public dstMBaddr As Integer
    Public dstMBreg As Integer
    Public scala(3) As Integer
    Public fault As Boolean

    Public Sub New(srg As frmINOUT, dst As frmINOUT, opzioni As frmScala)
        If srg Is Nothing Then Return
        tipo = srg.tipo
        srgNome = srg.txtNome.Text
        srgDispositivo = srg.numDispositivo.Value
        srgMBaddr = srg.numMBaddr.Value
        srgMBtype = srg.numMBtype.Value
        srgMBreg = srg.numMBreg.Value
        dstNome = dst.txtNome.Text
        dstDispositivo = dst.numDispositivo.Value
        dstMBaddr = dst.numMBaddr.Value
        dstMBtype = dst.numMBtype.Value
        dstMBreg = dst.numMBreg.Value
        For i As Integer = 0 To 3
            scala(i) = opzioni.numScala(i).Value
        Next
        fault = opzioni.fault
    End Sub
End Class
