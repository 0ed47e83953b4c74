''' <summary>
''' Opzioni di un punto digitale: inversione e fault.
''' </summary>
Public Class frmDigitale
    Inherits frmDialogoPunto

    Friend chkInvert As New CheckBox
    Friend chkFault As New CheckBox

    Public Sub New(location As Point, size As Size)
        aggiungi("Invert", chkInvert)
        aggiungi("Fault", chkFault)
        completa("Digital point", location, size)
    End Sub

    Public Sub init(d As clsDigitale)
        chkInvert.Checked = d.invert
        chkFault.Checked = d.fault
    End Sub

End Class
