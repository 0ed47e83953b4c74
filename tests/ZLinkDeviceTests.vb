Imports EasyZLINK1
Imports WindowsApplication1

''' <summary>The Z-LINK1 program against the device stand-in (stubs/ModbusSlave) on /dev/ttyUSB81-84.</summary>
Public Class ZLinkDeviceTests

    <Fact>
    Public Sub ManualSearchConnects()
        Using dev As New ZLinkUi.StandIn(81)
            Ui.Reset()
            Dim f = ZLinkUi.StartZLink()
            ZLinkUi.Connect(f, dev.Port)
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
        Dim cfg = ZLinkUi.TempCfg()
        IO.File.Copy(ZLinkUi.SamplePath(), cfg)
        ' a 16-character name fills its 9 registers with no terminator
        clsINI.INI_SCRIVI(cfg, "DIGITAL 1", "DST NAME", "ABCDEFGHIJKLMNOP")
        Using dev As New ZLinkUi.StandIn(82)
            Ui.Reset()
            Dim f = ZLinkUi.StartZLink()
            ZLinkUi.Connect(f, dev.Port)
            ZLinkUi.LoadConfig(f, cfg)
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
                         {dev.Reg(1100), dev.Reg(1101), dev.Reg(1109), dev.Reg(1110), dev.Reg(1117)})

            Ui.Reset()
            f = ZLinkUi.StartZLink()
            ZLinkUi.Connect(f, dev.Port)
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
        Using dev As New ZLinkUi.StandIn(83)
            Ui.Run(Sub()
                       ZLinkUi.GoToPage(f, StatiWizard.CONFIGFINE)
                       f.btnInviaCfg.PerformClick()
                       Assert.Equal(EasyZLINK1.My.Resources.StConnesso & "7", f.txtStato.Text)
                       Assert.Equal(dev.Port, f.cmbModbusCom.SelectedItem)
                   End Sub)
            Assert.Equal({EasyZLINK1.My.Resources.InvioOk}, Ui.Messages)
            Assert.Equal({3, 2}, {dev.Reg(1016), dev.Reg(1017)})
        End Using
    End Sub

    <Fact>
    Public Sub TestPageShowsAndFollowsTheDevice()
        ' 20 digital points at positions 0-19, 24 analog at 20-43; position p has marks p Mod 4
        ' (bit 0 read failure, bit 1 write failure) in register 202 + p \ 8: positions 0-3 of a
        ' register in its high byte, 4-7 in its low byte, from the lowest bits up
        Dim cfg = ZLinkUi.ConfigWith(20, 24)
        Dim regs(7) As Integer
        For p As Integer = 0 To 43
            Dim bit As Integer = If(p Mod 8 < 4, 8 + 2 * (p Mod 8), 2 * (p Mod 8 - 4))
            regs(p \ 8) = regs(p \ 8) Or ((p Mod 4) << bit)
        Next
        Dim lines = Function(cntRead As Integer) {"200=" & cntRead, "201=5"}.Concat(regs.Select(Function(v, i) (202 + i) & "=" & v)).ToArray()
        Using dev As New ZLinkUi.StandIn(84, lines(3))
            Ui.Reset()
            Dim f = ZLinkUi.StartZLink()
            ZLinkUi.LoadConfig(f, cfg)
            Ui.Run(Sub()
                       f.ButtonHome.PerformClick()
                       f.btnStartTest.PerformClick()
                       f.btnAvanti.PerformClick()
                   End Sub)
            WaitFor(Function() f.txtTestCntFailRead.Text = "3")
            Ui.Run(Sub()
                       Assert.Equal("5", f.txtTestCntFailWrite.Text)
                       Assert.Equal(44, f.UcZLINKstatList1.Items.Count)
                       For p As Integer = 0 To 43
                           Dim it = f.UcZLINKstatList1.Items(p)
                           Assert.Equal(If(p < 20, "Digital", "Analog"), it.SubItems(0).Text)
                           Assert.Equal(If((p Mod 4 And 1) <> 0, "FAIL", "OK") & If((p Mod 4 And 2) <> 0, "FAIL", "OK"), it.SubItems(3).Text & it.SubItems(4).Text)
                       Next
                   End Sub)
            IO.File.WriteAllLines(dev.Data, lines(9))
            WaitFor(Function() f.txtTestCntFailRead.Text = "9")
            ' the clear buttons send the commands 7 and 8 to the command register 100
            Ui.Run(Sub() f.btnTestAzzeraCntFailRead.PerformClick())
            WaitFor(Function() dev.Reg(100) = 7)
            Ui.Run(Sub() f.btnTestAzzeraCntFailWrite.PerformClick())
            WaitFor(Function() dev.Reg(100) = 8)
            Ui.Run(Sub()
                       f.btnIndietro.PerformClick()
                       Assert.False(f.Timer8.Enabled)
                       Assert.True(ZLinkUi.Shows(f, f.btnRicercaMan))
                   End Sub)
            Assert.Empty(Ui.Messages)
        End Using
    End Sub

    Private Shared Sub WaitFor(cond As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(30)
        Do Until Ui.Run(cond) OrElse Date.Now > until
            Ui.Pump(200)
        Loop
        Assert.True(Ui.Run(cond))
    End Sub

End Class
