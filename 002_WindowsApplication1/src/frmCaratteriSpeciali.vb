''' <summary>
''' Dialog that places itself centred over a caller-supplied area and offers buttons that each
''' insert one special character. Every character button raises aggiungiCarattere with its own
''' caption, except Button24, which sends a single space. The host must subscribe to the event
''' before showing the form, because the form itself never edits any text. OK only sets the result
''' and hides the dialog, so the instance can be shown again.
''' </summary>
Public Class frmCaratteriSpeciali

    Public Sub New(pos As Point, size As Point)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Manual start position is needed for the Location set below to be honoured; otherwise the
        ' designer's start position would override it.
        StartPosition = FormStartPosition.Manual
        ' Me.Width and Me.Height are read after InitializeComponent, so they are the designer
        ' size. The size Point supplies the area's width and height. "/" gives a Double, which is
        ' rounded when stored in the Integer. Example: pos.X=100, size.X=501, Width=300 gives
        ' 100+100.5=200.5, which rounds to even, 200. If the form is wider than the area, the
        ' offset is negative and the form starts left of pos.
        Dim X As Integer = pos.X + (size.X - Me.Width) / 2
        Dim Y As Integer = pos.Y + (size.Y - Me.Height) / 2
        Location = New Point(X, Y)
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub
#Region "Bottoni caratteri speciali"
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult makes a modal ShowDialog call return OK. Hide does not dispose the
        ' form, so the caller can still read it and show it again.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Carries the text to insert. If nothing is subscribed, raising the event does nothing.
    ''' </summary>
    Public Event aggiungiCarattere(ByVal ch As String)
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The button's current caption is sent, so changing the caption in the designer changes
        ' the inserted character without touching this code.
        RaiseEvent aggiungiCarattere(Button1.Text)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        RaiseEvent aggiungiCarattere(Button2.Text)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        RaiseEvent aggiungiCarattere(Button4.Text)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        RaiseEvent aggiungiCarattere(Button3.Text)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        RaiseEvent aggiungiCarattere(Button8.Text)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        RaiseEvent aggiungiCarattere(Button7.Text)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        RaiseEvent aggiungiCarattere(Button6.Text)
    End Sub

    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        RaiseEvent aggiungiCarattere(Button25.Text)
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        RaiseEvent aggiungiCarattere(Button9.Text)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        RaiseEvent aggiungiCarattere(Button10.Text)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        RaiseEvent aggiungiCarattere(Button11.Text)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        RaiseEvent aggiungiCarattere(Button12.Text)
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        RaiseEvent aggiungiCarattere(Button13.Text)
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        RaiseEvent aggiungiCarattere(Button14.Text)
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        RaiseEvent aggiungiCarattere(Button15.Text)
    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        RaiseEvent aggiungiCarattere(Button16.Text)
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        RaiseEvent aggiungiCarattere(Button17.Text)
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        RaiseEvent aggiungiCarattere(Button18.Text)
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        RaiseEvent aggiungiCarattere(Button19.Text)
    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        RaiseEvent aggiungiCarattere(Button20.Text)
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        RaiseEvent aggiungiCarattere(Button21.Text)
    End Sub

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        RaiseEvent aggiungiCarattere(Button22.Text)
    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        RaiseEvent aggiungiCarattere(Button23.Text)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        RaiseEvent aggiungiCarattere(Button5.Text)
    End Sub

    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        ' Sends a literal space rather than the button's caption.
        RaiseEvent aggiungiCarattere(" ")
    End Sub
#End Region
End Class
