''' <summary>
''' Un punto digitale remote IO: sorgente e destinazione (dispositivo, nome, tipo, indirizzo,
''' registro e bit Modbus), inversione e fault. New(Nothing, Nothing, Nothing) dà un punto vuoto;
''' altrimenti i valori scelti nei tre dialoghi.
''' </summary>
Public Class clsDigitale
    Public tipo As Integer
    Public srgDispositivo As Integer
    Public srgNome As String = ""
    Public srgMBtype As Integer
    Public srgMBaddr As Integer
    Public srgMBreg As Integer
    Public srgMBbit As Integer
    Public dstDispositivo As Integer
    Public dstNome As String = ""
    Public dstMBtype As Integer
    Public dstMBaddr As Integer
    Public dstMBreg As Integer
    Public dstMBbit As Integer
    Public invert As Boolean
    Public fault As Boolean

    Public Sub New(srg As frmINOUT, dst As frmINOUT, opzioni As frmDigitale)
        If srg Is Nothing Then Return
        tipo = srg.tipo
        srgNome = srg.txtNome.Text
        srgDispositivo = srg.numDispositivo.Value
        srgMBaddr = srg.numMBaddr.Value
        srgMBtype = srg.numMBtype.Value
        srgMBreg = srg.numMBreg.Value
        srgMBbit = srg.numMBbit.Value
        dstNome = dst.txtNome.Text
        dstDispositivo = dst.numDispositivo.Value
        dstMBaddr = dst.numMBaddr.Value
        dstMBtype = dst.numMBtype.Value
        dstMBreg = dst.numMBreg.Value
        dstMBbit = dst.numMBbit.Value
        invert = opzioni.chkInvert.Checked
        fault = opzioni.chkFault.Checked
    End Sub
End Class
