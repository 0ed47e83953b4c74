''' <summary>
''' Lets the user pick the interface language. The constructor preselects the combo from the
''' previous culture code: "it" selects index 0 and anything else selects index 1. OK stores "it" or
''' "en" in cult, and the dialog result tells the caller whether to read it.
''' </summary>
Public Class frmSelezioneLinguaggio
    Private WithEvents frm As Procedura_guidata

    Public cult As String

    Private Sub frmSelezioneLinguaggio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Hide()
        ' Only index 0 maps to Italian, so any other selection, including none (-1), yields "en".
        If cmbL.SelectedIndex = 0 Then
            cult = "it"
        Else
            cult = "en"
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmEnd(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles frm.FormClosed
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New(ByVal oldcult As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If oldcult = "it" Then
            cmbL.SelectedIndex = 0
        Else
            cmbL.SelectedIndex = 1
        End If
    End Sub

End Class
