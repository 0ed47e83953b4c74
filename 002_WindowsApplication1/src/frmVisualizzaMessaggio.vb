''' <summary>
''' Message dialog whose title and icon are picked from the mode. The dialog is centered over a
''' caller-given rectangle. Its OK and Cancel buttons set DialogResult and then hide the form rather
''' than close it.
''' </summary>
Public Class frmVisualizzaMessaggio

    Public Sub New(ByVal mode As EnumMessageMode, ByVal m As String, ByVal pos As Point, ByVal size As Point)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        txtMsg.Text = m

        ' Only MsgQuestion enables Cancel. A mode outside these four cases leaves the title, icon
        ' and Cancel button at their designer settings.
        Select Case mode

            Case EnumMessageMode.MsgError
                Me.Text = My.Resources.Resources.Errore
                btnCancel.Enabled = False
                PictureBox1.Image = SystemIcons.Error.ToBitmap

            Case EnumMessageMode.MsgInformation
                Me.Text = My.Resources.Resources.Messaggio
                btnCancel.Enabled = False
                PictureBox1.Image = SystemIcons.Information.ToBitmap

            Case EnumMessageMode.MsgQuestion
                Me.Text = My.Resources.Resources.Messaggio
                btnCancel.Enabled = True
                PictureBox1.Image = SystemIcons.Question.ToBitmap

            Case EnumMessageMode.MsgExclamation
                Me.Text = My.Resources.Resources.Messaggio
                btnCancel.Enabled = False
                PictureBox1.Image = SystemIcons.Exclamation.ToBitmap
        End Select

        ' Without Manual, the form would ignore the Location computed below.
        Me.StartPosition = FormStartPosition.Manual
        ' The form is centered on the rectangle at pos with extent size. For example, pos.X=100,
        ' size.X=800 and Width=300 give x=350. Odd differences produce half values, which are
        ' rounded when stored in the Integer.
        Dim x As Integer = pos.X + (size.X - Me.Width) / 2
        Dim y As Integer = pos.Y + (size.Y - Me.Height) / 2
        Me.Location = New Point(x, y)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

End Class
