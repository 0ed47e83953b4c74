''' <summary>
''' Dialog for entering a new totalizer value: the constructor shows the previous count scaled to dp
''' decimals and limits the input to nc digits, and the two buttons close it with OK or Cancel.
''' </summary>
Public Class frmSetTotalizzatore

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Public Sub New(ByVal nc As Integer, ByVal last As Long, ByVal dp As Integer)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        Dim val As Double

        ' Turns the raw count into display units, e.g. last=12345 with dp=2 gives 123.45.
        val = last / 10 ^ dp

        Me.numTotValint.DecimalPlaces = dp
        Me.numTotValint.Minimum = 0
        ' Largest value that fits in nc digits, e.g. nc=6 with dp=2 gives 9999.99.
        Me.numTotValint.Maximum = (10 ^ nc - 1) / 10 ^ dp
        Me.numTotValint.Increment = 1 / 10 ^ dp
        Me.numTotValint.Value = 0

        Dim format As String = "{0:"
        ' Builds a zero-padded pattern, e.g. nc=6 with dp=2 gives "{0:0000.00}".
        For i As Integer = 1 To nc - dp
            format = format & "0"
        Next

        If dp > 0 Then
            format = format & "."
            For i As Integer = 1 To dp
                format = format & "0"
            Next
            format = format & "}"
        Else
            format = format & "}"
        End If

        Me.txtOldTot.Text = String.Format(format, val)

    End Sub

End Class
