''' <summary>
''' Base dei dialoghi di un punto remote IO (frmINOUT, frmDigitale, frmScala): una riga etichetta
''' + campo per valore, OK/Annulla, centrato sul chiamante come frmVisualizzaMessaggio.
''' </summary>
Public Class frmDialogoPunto
    Inherits Form

    Friend WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' Top of the next row: aggiungi moves it down 35 pixels per row, and completa uses it to place
    ''' the buttons and size the form, so every aggiungi call must come before completa.
    ''' </summary>
    Private riga As Integer = 15

    ''' <summary>
    ''' Returns the control it was given, so a field can be created and placed in one expression.
    ''' </summary>
    Protected Function aggiungi(Of T As Control)(testo As String, c As T) As T
        Controls.Add(New Label With {.Text = testo, .Bounds = New Rectangle(15, riga + 3, 170, 20)})
        c.SetBounds(190, riga, 220, 24)
        Controls.Add(c)
        riga += 35
        Return c
    End Function

    Protected Shared Function numero(min As Integer, max As Integer) As NumericUpDown
        Return New NumericUpDown With {.Minimum = min, .Maximum = max}
    End Function

    Protected Sub completa(titolo As String, pos As Point, size As Size)
        Text = titolo
        btnOK.SetBounds(210, riga + 10, 95, 30)
        btnCancel.SetBounds(315, riga + 10, 95, 30)
        Controls.AddRange(New Control() {btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(425, riga + 55)
        StartPosition = FormStartPosition.Manual
        ' Centres the dialog on the caller's rectangle; with a caller 600 wide and a Width of 440,
        ' X becomes pos.X + 80.
        Location = New Point(pos.X + (size.Width - Width) / 2, pos.Y + (size.Height - Height) / 2)
    End Sub

End Class
