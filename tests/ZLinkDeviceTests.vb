Imports EasyZLINK1
Imports WindowsApplication1

''' <summary>The Z-LINK1 program against the device stand-in (stubs/ModbusSlave) on /dev/ttyUSB81-84.</summary>
Public Class ZLinkDeviceTests

    <Fact>
    Public Sub ManualSearchConnects()
        Using dev = ZLinkUi.StandIn(81)
            Ui.Reset()
            Dim f = ZLinkUi.StartZLink()
            ZLinkUi.Connect(f, dev.PortName)
            Assert.Equal({EasyZLINK1.My.Resources.ConnessoaZ}, Ui.Messages)
            Ui.Run(Sub()
                       Assert.True(ZLinkUi.Shows(f, f.btnRicercaMan))
                       Assert.Equal(EasyZLINK1.My.Resources.StConnesso & "7", f.txtStato.Text)
                       Assert.True(f.btnLeggiCfg.Enabled)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationIsSentAndReadBackAfterARestart()
        ' The sample is copied first, so the long name is written into a temporary file and the
        ' sample stays unchanged.
        Dim cfg = ZLinkUi.TempCfg()
        IO.File.Copy(ZLinkUi.SamplePath(), cfg)
        ' a 16-character name fills its 9 registers with no terminator
        clsINI.INI_SCRIVI(cfg, "DIGITAL 1", "DST NAME", "ABCDEFGHIJKLMNOP")
        Using dev = ZLinkUi.StandIn(82)
            Ui.Reset()
            Dim f = ZLinkUi.StartZLink()
            ZLinkUi.Connect(f, dev.PortName)
            ZLinkUi.LoadConfig(f, cfg)
            ' The configuration as the form holds it is saved before sending; the later read-back
            ' must reproduce this file.
            Dim sent = ZLinkUi.TempCfg()
            ZLinkUi.SaveConfig(f, sent)
            Ui.Run(Sub()
                       ZLinkUi.GoToPage(f, StatiWizard.CONFIGFINE)
                       f.btnInviaCfg.PerformClick()
                   End Sub)
            Assert.Equal({EasyZLINK1.My.Resources.ConnessoaZ, EasyZLINK1.My.Resources.InvioOk}, Ui.Messages)
            ' digital point 1 from register 1100: source device 2 and "DI-8 ..." (device high, first character low,
            ' then two characters a register), destination device 3 and the long name from 1109 to 1117
            Assert.Equal({2 * 256 + Asc("D"), Asc("I") * 256 + Asc("-"), 3 * 256 + Asc("A"), Asc("B") * 256 + Asc("C"), Asc("P") * 256},
                         {dev.Register(1100), dev.Register(1101), dev.Register(1109), dev.Register(1110), dev.Register(1117)})

            ' A fresh form connects to the same device and reads the configuration back, so
            ' nothing carries over from the first form. Saving it must give the file saved before
            ' sending, long name included.
            Ui.Reset()
            f = ZLinkUi.StartZLink()
            ZLinkUi.Connect(f, dev.PortName)
            Ui.Run(Sub()
                       ZLinkUi.GoToPage(f, StatiWizard.CONFIGURAZIONE)
                       f.btnLeggiCfg.PerformClick()
                   End Sub)
            Assert.Equal({EasyZLINK1.My.Resources.ConnessoaZ, EasyZLINK1.My.Resources.LetturaOk}, Ui.Messages)
            Assert.Equal("DI-8 input 1 > ABCDEFGHIJKLMNOP", ZLinkUi.Rows(f.UcZLINKlistDigitali)(0))
            Dim back = ZLinkUi.TempCfg()
            ZLinkUi.SaveConfig(f, back)
            Assert.Equal(IO.File.ReadAllText(sent), IO.File.ReadAllText(back))
        End Using
    End Sub

    <Fact>
    Public Sub OfflineSendLooksForTheDeviceFirst()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        ZLinkUi.LoadConfig(f, ZLinkUi.SamplePath())
        ' no device: nothing is sent, the manual search page opens
        Ui.Run(Sub()
                   ZLinkUi.GoToPage(f, StatiWizard.CONFIGFINE)
                   f.btnInviaCfg.PerformClick()
                   Assert.True(ZLinkUi.Shows(f, f.cmbModbusCom))
               End Sub)
        Assert.Empty(Ui.Messages)
        ' a device: found on its port, reported, and the configuration sent
        Using dev = ZLinkUi.StandIn(83)
            Ui.Run(Sub()
                       ZLinkUi.GoToPage(f, StatiWizard.CONFIGFINE)
                       f.btnInviaCfg.PerformClick()
                       ' The send finds the device on port 83 itself and selects that port in
                       ' cmbModbusCom.
                       Assert.Equal(EasyZLINK1.My.Resources.StConnesso & "7", f.txtStato.Text)
                       Assert.Equal(dev.PortName, f.cmbModbusCom.SelectedItem)
                   End Sub)
            ' Unlike Connect, finding the device through the send adds no ConnessoaZ message; only
            ' InvioOk appears.
            Assert.Equal({EasyZLINK1.My.Resources.InvioOk}, Ui.Messages)
            Assert.Equal({3, 2}, {dev.Register(1016), dev.Register(1017)})
        End Using
    End Sub

    <Fact>
    Public Sub TestPageShowsAndFollowsTheDevice()
        ' 20 digital points at positions 0-19, 50 analog at 20-69; position p has marks p Mod 4
        ' (bit 0 read failure, bit 1 write failure) in register 202 + p \ 8: positions 0-3 of a
        ' register in its high byte, 4-7 in its low byte, from the lowest bits up
        Dim regs(8) As Integer
        For p As Integer = 0 To 69
            ' Each position takes two bits. Positions 0 to 3 of a register sit at bits 8, 10, 12
            ' and 14; positions 4 to 7 sit at bits 0, 2, 4 and 6. For example, p = 5 has mark 1
            ' shifted to bit 2, so it adds 4 to regs(0). Position 69 lands in regs(8).
            Dim bit As Integer = If(p Mod 8 < 4, 8 + 2 * (p Mod 8), 2 * (p Mod 8 - 4))
            regs(p \ 8) = regs(p \ 8) Or ((p Mod 4) << bit)
        Next
        ' Each value becomes a "--reg N=V" argument: read-failure count 3 in register 200,
        ' write-failure count 5 in 201, then the marks in 202 to 210.
        Dim args = {"200=3", "201=5"}.Concat(regs.Select(Function(v, i) (202 + i) & "=" & v)).Select(Function(l) "--reg " & l)
        Using dev = ZLinkUi.StandIn(84, String.Join(" ", args))
            Ui.Reset()
            Dim f = ZLinkUi.StartZLink()
            ZLinkUi.LoadConfig(f, ZLinkUi.ConfigWith(20, 50))
            ' Home, start test, then Next reach the test page. Its values arrive from the device
            ' without further clicks, so the test waits for them with WaitFor.
            Ui.Run(Sub()
                       f.ButtonHome.PerformClick()
                       f.btnStartTest.PerformClick()
                       f.btnAvanti.PerformClick()
                   End Sub)
            WaitFor(Function() f.txtTestCntFailRead.Text = "3")
            Ui.Run(Sub()
                       Assert.Equal("5", f.txtTestCntFailWrite.Text)
                       Assert.Equal(70, f.UcZLINKstatList1.Items.Count)
                       For p As Integer = 0 To 69
                           Dim it = f.UcZLINKstatList1.Items(p)
                           Assert.Equal(If(p < 20, "Digital", "Analog"), it.SubItems(0).Text)
                           ' Column 3 gives the read result and column 4 the write result. For
                           ' example, p = 5 has mark 1 and shows "FAIL" then "OK".
                           Assert.Equal(If((p Mod 4 And 1) <> 0, "FAIL", "OK") & If((p Mod 4 And 2) <> 0, "FAIL", "OK"), it.SubItems(3).Text & it.SubItems(4).Text)
                       Next
                   End Sub)
            ' A register changed on the device alone must reach the form with no click.
            dev.SetRegister(200, 9)
            WaitFor(Function() f.txtTestCntFailRead.Text = "9")
            ' the clear buttons zero the device's counters (commands 7 and 8 in register 100)
            Ui.Run(Sub() f.btnTestAzzeraCntFailRead.PerformClick())
            WaitFor(Function() dev.Register(200) = 0 AndAlso f.txtTestCntFailRead.Text = "0")
            Ui.Run(Sub() f.btnTestAzzeraCntFailWrite.PerformClick())
            WaitFor(Function() dev.Register(201) = 0 AndAlso f.txtTestCntFailWrite.Text = "0")
            Ui.Run(Sub()
                       ' Back leaves the test page for the manual-search page with Timer8 off.
                       f.btnIndietro.PerformClick()
                       Assert.False(f.Timer8.Enabled)
                       Assert.True(ZLinkUi.Shows(f, f.btnRicercaMan))
                   End Sub)
            Assert.Empty(Ui.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Checks cond every 200 ms through Ui.Pump for up to 30 seconds. The final assertion evaluates
    ''' cond once more, so a timeout fails the test instead of returning quietly.
    ''' </summary>
    Private Shared Sub WaitFor(cond As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(30)
        Do Until Ui.Run(cond) OrElse Date.Now > until
            Ui.Pump(200)
        Loop
        Assert.True(Ui.Run(cond))
    End Sub

End Class
