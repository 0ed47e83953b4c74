''' <summary>
''' Finestra con le istruzioni di configurazione di un modulo e il pulsante OK.
''' </summary>
Public Class frmConfigModulofInfo
    Inherits System.Windows.Forms.Form

    Private txtInfo As New TextBox
    Private WithEvents btnOK As New Button

    ''' <summary>
    ''' A fixed-size dialog centred on screen, with the text box filling the top and the OK button
    ''' at the bottom right.
    ''' </summary>
    Public Sub New()
        Text = My.Resources.btnIstruzioni
        ClientSize = New Size(460, 260)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        txtInfo.Multiline = True
        txtInfo.ReadOnly = True
        txtInfo.ScrollBars = ScrollBars.Vertical
        txtInfo.SetBounds(12, 12, 436, 200)
        btnOK.Text = "OK"
        btnOK.SetBounds(373, 222, 75, 28)
        ' Under ShowDialog, OK closes the dialog with DialogResult.OK, and Enter presses it
        ' through AcceptButton.
        btnOK.DialogResult = DialogResult.OK
        AcceptButton = btnOK
        Controls.AddRange(New Control() {txtInfo, btnOK})
    End Sub

    ''' <summary>
    ''' Replaces the shown instructions; the box is read-only, so the text can be scrolled and
    ''' copied but not edited.
    ''' </summary>
    Public Sub setText(ByVal s As String)
        txtInfo.Text = s
    End Sub

End Class
