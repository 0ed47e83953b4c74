Imports EasyZLINK1

''' <summary>
''' Each test drives a fresh wizard form only through its own buttons, inside Ui.Run, and checks
''' which page is showing.
''' </summary>
Public Class ZLinkStartTests

    <Fact>
    Public Sub StartsOnTheMainMenu()
        Ui.Reset()
        ' StartZLink runs the program's start settings only the first time and replaces any
        ' earlier form, so every test begins on the main menu.
        Dim f = ZLinkUi.StartZLink()
        Ui.Run(Sub()
                   ' Shows is true only when the tab control holds a single page that contains the
                   ' control, so btnRicercaMan being shown means the main menu is the current
                   ' page.
                   Assert.True(ZLinkUi.Shows(f, f.btnRicercaMan))
                   Assert.True(f.btnStartConfigurazione.Visible AndAlso f.btnStartTest.Visible AndAlso f.btnUpdateFirmware.Visible)
                   Assert.Equal(EasyZLINK1.My.Resources.StNonConnesso, f.txtStato.Text)
                   Assert.False(f.btnAvanti.Enabled)
                   Assert.False(f.btnIndietro.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub EachPageIsReachedAndLeft()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        Ui.Run(Sub()
                   f.btnRicercaMan.PerformClick()
                   Assert.True(ZLinkUi.Shows(f, f.cmbModbusCom))
                   f.btnIndietro.PerformClick()
                   Assert.True(ZLinkUi.Shows(f, f.btnRicercaMan))

                   ' configuration pages forward to the last one, then back to the main menu
                   Dim pages() As Control = {f.ComboBoxModel, f.ComboBoxBaudFisico, f.cmbFunzionamento, f.ComboBoxTipoMSSL,
                       f.NumericUpDownQuarantena, f.NumericUpDownRetryRadio, f.numRemIOdelay, f.UcZLINKlistDigitali,
                       f.UcZLINKlistAnalogiche, f.btnSaveCfgFile}
                   f.btnStartConfigurazione.PerformClick()
                   ' On entering configuration, the model combo already has index 1 selected.
                   Assert.Equal(1, f.ComboBoxModel.SelectedIndex)
                   For i As Integer = 0 To pages.Length - 1
                       Assert.True(ZLinkUi.Shows(f, pages(i)), "page " & i)
                       ' Next is enabled on every page but the last: with 10 pages, pages 0 to 8
                       ' expect True and page 9 expects False. The final PerformClick on the
                       ' disabled button does nothing, so the back loop starts on page 9.
                       Assert.Equal(i < pages.Length - 1, f.btnAvanti.Enabled)
                       f.btnAvanti.PerformClick()
                   Next
                   ' Ten Back clicks are made: nine step through the pages, and the last one
                   ' leaves the first configuration page for the main menu.
                   For i As Integer = pages.Length - 1 To 0 Step -1
                       Assert.True(ZLinkUi.Shows(f, pages(i)), "back to page " & i)
                       f.btnIndietro.PerformClick()
                   Next
                   Assert.True(ZLinkUi.Shows(f, f.btnRicercaMan))

                   f.btnStartTest.PerformClick()
                   Assert.True(ZLinkUi.Shows(f, f.UcZLINKstatList1))
                   f.btnIndietro.PerformClick()
                   Assert.True(ZLinkUi.Shows(f, f.btnRicercaMan))

                   f.btnStartConfigurazione.PerformClick()
                   f.btnAvanti.PerformClick()
                   ' Home, clicked from the second configuration page, goes straight to the main
                   ' menu and leaves Next disabled.
                   f.ButtonHome.PerformClick()
                   Assert.True(ZLinkUi.Shows(f, f.btnRicercaMan))
                   Assert.False(f.btnAvanti.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub SearchesWithoutDeviceEndNotFound()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        ' manual search: Avanti probes the chosen port
        Ui.Run(Sub()
                   f.btnRicercaMan.PerformClick()
                   ' With no device on the chosen port, Next stays on the port page and leaves
                   ' exactly one message.
                   f.btnAvanti.PerformClick()
                   Assert.True(ZLinkUi.Shows(f, f.cmbModbusCom))
               End Sub)
        Assert.Equal({EasyZLINK1.My.Resources.NonConnessoaZ}, Ui.Messages)

        ' automatic search of the firmware page over every port
        Ui.Reset()
        Ui.Run(Sub()
                   f.ButtonHome.PerformClick()
                   f.btnUpdateFirmware.PerformClick()
               End Sub)
        ' The automatic search goes over every port, so the form is polled for up to 90 seconds,
        ' pumping every 200 ms until the main menu shows again.
        Dim until = Date.Now.AddSeconds(90)
        Do While Not Ui.Run(Function() ZLinkUi.Shows(f, f.btnRicercaMan)) AndAlso Date.Now < until
            Ui.Pump(200)
        Loop
        Ui.Run(Sub()
                   Assert.True(ZLinkUi.Shows(f, f.btnRicercaMan))
                   Assert.Equal(EasyZLINK1.My.Resources.StNonConnesso, f.txtStato.Text)
               End Sub)
        ' The not-found message is expected only when the machine reports at least one serial
        ' port.
        If New WindowsApplication1.clsSeriale().Get_Serial().Length > 0 Then Assert.Equal({EasyZLINK1.My.Resources.NonTrovatoZ}, Ui.Messages)
    End Sub

End Class
