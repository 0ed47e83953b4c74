Imports WindowsApplication1

''' <summary>
''' Covers the first state of a new main form and the confirmation asked before it closes.
''' </summary>
Public Class S401StartTests

    <Fact>
    Public Sub StartsOnTheWelcomePage()
        Ui.Reset()
        Dim f = Ui.StartS401()
        Ui.Run(Sub()
                   Assert.Equal(1, f.TabControl1.TabCount)
                   Assert.Same(f.TabPage1, f.TabControl1.TabPages(0))
                   ' StNonConnesso is the resource text, so this check holds in whichever language
                   ' the INI file selects.
                   Assert.Equal(WindowsApplication1.My.Resources.StNonConnesso, f.txtStato.Text)
                   Assert.False(f.btnIndietro.Enabled)
                   Assert.Single(f.MenuStrip1.Items)
                   f.btnAvanti.PerformClick()
                   Assert.Same(f.TabPage2, f.TabControl1.TabPages(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingAsksForConfirmation()
        Ui.Reset()
        Dim f = Ui.StartS401()
        ' Cancel on the confirmation keeps the form open. The second Close, answered OK, must
        ' close it, and two messages have been recorded by then.
        Ui.Answer(False)
        Ui.Run(Sub() f.Close())
        Assert.Single(Ui.Messages)
        Assert.True(Ui.Run(Function() f.Visible))
        Ui.Answer(True)
        Ui.Run(Sub() f.Close())
        Assert.Equal(2, Ui.Messages.Count)
        ' Accepts either a disposed or a hidden form, since both mean the close went through.
        Assert.True(Ui.Run(Function() f.IsDisposed OrElse Not f.Visible))
    End Sub

End Class
