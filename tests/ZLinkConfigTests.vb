Imports EasyZLINK1

Public Class ZLinkConfigTests

    ''' <summary>
    ''' The three digital rows the sample lists, in file order. Each row reads source name, " &gt;
    ''' ", destination name. Later tests compare against reordered or edited copies of this array,
    ''' so its order matters.
    ''' </summary>
    Private Shared ReadOnly SampleDigital As String() = {"DI-8 input 1 > DO-8 output 1", "DI-8 input 2 > DO-8 output 2", "Coil 1 > Alarm coil"}

    <Fact>
    Public Sub SampleLoadsAndItsPointsAreListed()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        ZLinkUi.LoadConfig(f, ZLinkUi.SamplePath())
        Assert.Empty(Ui.Messages)
        Assert.Equal(SampleDigital, ZLinkUi.Rows(f.UcZLINKlistDigitali))
        Assert.Equal({"AI-4 channel 1 > AO-2 channel 1", "AI-4 channel 2 > Setpoint 10"}, ZLinkUi.Rows(f.UcZLINKlistAnalogiche))
        Ui.Run(Sub()
                   Assert.Equal(1, f.cmbFunzionamento.SelectedIndex)
                   ' Mode index 1 goes with the remote type names, as
                   ' ModeSwitchKeepsTheMasterSlaveChoice shows, so the loaded type reads
                   ' remoteMaster rather than bridgeMaster.
                   Assert.Equal(EasyZLINK1.My.Resources.remoteMaster, f.ComboBoxTipoMSSL.Text)
                   Assert.Equal(1234D, f.NumericUpDownChiaveRete.Value)
                   Assert.Equal("500", f.TextBoxmsTimeoutRadio.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAndLoadKeepEveryKey()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        Dim a = ZLinkUi.TempCfg(), b = ZLinkUi.TempCfg()
        ZLinkUi.LoadConfig(f, ZLinkUi.SamplePath())
        ZLinkUi.SaveConfig(f, a)
        Dim sample = ZLinkUi.SamplePath()
        ' Section names come from the sample's bracketed header lines. INI_LEGGI given only a
        ' section yields that section's keys, and given a key yields its value or the default
        ' passed.
        For Each sez In IO.File.ReadAllLines(sample).Where(Function(l) l.StartsWith("[")).Select(Function(l) l.Trim("["c, "]"c))
            For Each k In WindowsApplication1.clsINI.INI_LEGGI(sample, sez)
                ' Section and key are part of both strings, so a failing assertion names the key
                ' that differs. The defaults differ ("?" and "missing"), so a key absent from the
                ' saved file can never compare equal.
                Assert.Equal(sez & "/" & k & "=" & WindowsApplication1.clsINI.INI_LEGGI(sample, sez, k, "?"),
                             sez & "/" & k & "=" & WindowsApplication1.clsINI.INI_LEGGI(a, sez, k, "missing"))
            Next
        Next
        ' changed, then loaded back: the same file again
        Ui.Run(Sub()
                   ' The point-to-point preset, key 1 and mode 0 move the form away from file a.
                   ' LoadConfig(a) must overwrite all of them, or b would not equal a.
                   ZLinkUi.GoToPage(f, StatiWizard.CONFIGRADIO)
                   f.ButtonLoadPuntoPunto.PerformClick()
                   f.NumericUpDownChiaveRete.Value = 1
                   f.cmbFunzionamento.SelectedIndex = 0
               End Sub)
        ZLinkUi.LoadConfig(f, a)
        ZLinkUi.SaveConfig(f, b)
        Assert.Empty(Ui.Messages)
        Assert.Equal(IO.File.ReadAllText(a), IO.File.ReadAllText(b))
    End Sub

    <Fact>
    Public Sub DigitalPointIsChangedThroughItsDialogs()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        ZLinkUi.LoadConfig(f, ZLinkUi.SamplePath())
        Dim shown As New List(Of String)
        Ui.OnDialog(Sub(d)
                        Dim io = DirectCast(d, frmINOUT)
                        ' The title, the current name and the catalogue size are recorded, so the
                        ' dialog is checked to open preloaded with the row's current point (DI-8
                        ' input 2, 5 catalogue entries).
                        shown.Add(io.Text & ":" & io.txtNome.Text & ":" & io.cmbCatalogo.Items.Count)
                        io.cmbCatalogo.SelectedIndex = 3  ' DI-8 input 4,...,2,0,3
                        ' Picking a catalogue entry fills the name and the Modbus type, register
                        ' and bit, here "DI-8 input 4:2:0:3". The device number 7 is set after the
                        ' selection and comes out as SRC DEVICE in the saved file.
                        shown.Add(io.txtNome.Text & ":" & io.numMBtype.Value & ":" & io.numMBreg.Value & ":" & io.numMBbit.Value)
                        io.numDispositivo.Value = 7
                        io.btnOK.PerformClick()
                    End Sub)
        Ui.OnDialog(Sub(d)
                        Dim io = DirectCast(d, frmINOUT)
                        shown.Add(io.Text & ":" & io.txtNome.Text)
                        io.cmbCatalogo.SelectedIndex = 4  ' Alarm coil,...,5,100,0
                        io.btnOK.PerformClick()
                    End Sub)
        Ui.OnDialog(Sub(d)
                        Dim o = DirectCast(d, frmDigitale)
                        ' frmDigitale opens with the row's current flags (invert on, fault off).
                        ' Only fault is switched on, so both saved flags read True.
                        shown.Add(o.chkInvert.Checked & ":" & o.chkFault.Checked)
                        o.chkFault.Checked = True
                        o.btnOK.PerformClick()
                    End Sub)
        Ui.Run(Sub()
                   ZLinkUi.GoToPage(f, StatiWizard.CONFIGDIGITALI)
                   f.UcZLINKlistDigitali.lst.Items(1).Selected = True
                   f.btnDigModifica.PerformClick()
               End Sub)
        Assert.Equal({EasyZLINK1.My.Resources.digitaliInput & ":DI-8 input 2:5", "DI-8 input 4:2:0:3",
                      EasyZLINK1.My.Resources.digitaliOutput & ":DO-8 output 2", "True:False"}, shown)
        ' Only row 2 changes; rows 1 and 3 stay as loaded.
        Assert.Equal({SampleDigital(0), "DI-8 input 4 > Alarm coil", SampleDigital(2)}, ZLinkUi.Rows(f.UcZLINKlistDigitali))
        Dim a = ZLinkUi.TempCfg()
        ZLinkUi.SaveConfig(f, a)
        ' Section "DIGITAL 2" holds the second row, so sections count from 1 in list order. The
        ' values trace back to the picked entries (source bit 3; destination type 5, register
        ' 100), the typed device 7 and the fault flag.
        Dim keys = {"SRC NAME", "SRC DEVICE", "SRC MB BIT", "DST NAME", "DST MB TYPE", "DST MB REG", "INVERT", "FAULT"}
        Assert.Equal({"DI-8 input 4", "7", "3", "Alarm coil", "5", "100", "True", "True"},
                     keys.Select(Function(k) WindowsApplication1.clsINI.INI_LEGGI(a, "DIGITAL 2", k, "")))
    End Sub

    <Fact>
    Public Sub AnalogPointIsChangedThroughItsDialogs()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        ZLinkUi.LoadConfig(f, ZLinkUi.SamplePath())
        Ui.OnDialog(Sub(d)
                        Dim io = DirectCast(d, frmINOUT)
                        io.cmbCatalogo.SelectedIndex = 2  ' AI-4 channel 3,...,4,2
                        io.btnOK.PerformClick()
                    End Sub)
        Ui.OnDialog(Sub(d)
                        Dim io = DirectCast(d, frmINOUT)
                        io.cmbCatalogo.SelectedIndex = 1  ' AO-2 channel 2,...,6,1
                        io.numMBaddr.Value = 9
                        io.btnOK.PerformClick()
                    End Sub)
        Ui.OnDialog(Sub(d)
                        Dim s = DirectCast(d, frmScala)
                        For i As Integer = 0 To 3
                            ' numScala(0) to numScala(3) get 100, 200, 300 and 400. The saved file
                            ' holds them as SCALE IN BEGIN, IN END, OUT BEGIN and OUT END, in that
                            ' order.
                            s.numScala(i).Value = 100 * (i + 1)
                        Next
                        s.btnOK.PerformClick()
                    End Sub)
        Ui.Run(Sub()
                   ZLinkUi.GoToPage(f, StatiWizard.CONFIGANALOGICHE)
                   f.UcZLINKlistAnalogiche.lst.Items(0).Selected = True
                   f.btnAnaModifica.PerformClick()
               End Sub)
        Assert.Equal({"AI-4 channel 3 > AO-2 channel 2", "AI-4 channel 2 > Setpoint 10"}, ZLinkUi.Rows(f.UcZLINKlistAnalogiche))
        Dim a = ZLinkUi.TempCfg()
        ZLinkUi.SaveConfig(f, a)
        Dim keys = {"SRC NAME", "SRC MB TYPE", "SRC MB REG", "DST NAME", "DST MB ADDR", "DST MB REG", "SCALE IN BEGIN", "SCALE IN END", "SCALE OUT BEGIN", "SCALE OUT END"}
        ' Type 4 and register 2 come from the source entry and register 1 from the destination
        ' entry. Address 9 is the value typed after the destination selection.
        Assert.Equal({"AI-4 channel 3", "4", "2", "AO-2 channel 2", "9", "1", "100", "200", "300", "400"},
                     keys.Select(Function(k) WindowsApplication1.clsINI.INI_LEGGI(a, "ANALOG 1", k, "")))
    End Sub

    <Fact>
    Public Sub PointsMoveAndAreRemovedWithTheListButtons()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        ZLinkUi.LoadConfig(f, ZLinkUi.SamplePath())
        Dim l = f.UcZLINKlistDigitali
        Ui.Run(Sub()
                   ZLinkUi.GoToPage(f, StatiWizard.CONFIGDIGITALI)
                   l.lst.Items(0).Selected = True
                   l.btnGiu.PerformClick()
                   l.btnGiu.PerformClick()
                   l.btnGiu.PerformClick()   ' already last: stays
               End Sub)
        Assert.Equal({SampleDigital(1), SampleDigital(2), SampleDigital(0)}, ZLinkUi.Rows(l))
        Ui.Run(Sub()
                   l.btnSu.PerformClick()
                   l.lst.Items(0).Selected = True
                   l.btnSu.PerformClick()    ' already first: stays
                   l.btnElimina.PerformClick()
               End Sub)
        Assert.Equal({SampleDigital(0), SampleDigital(2)}, ZLinkUi.Rows(l))
        ' the points behind the list moved with it
        Dim a = ZLinkUi.TempCfg()
        ZLinkUi.SaveConfig(f, a)
        ' The saved file follows the list: the count drops to 2, and the remaining points are
        ' renumbered DIGITAL 1 and DIGITAL 2 in their new order.
        Assert.Equal({"2", "DI-8 input 1", "Coil 1"}, {WindowsApplication1.clsINI.INI_LEGGI(a, "CONFIGURATION", "DIGITAL POINTS", ""),
                     WindowsApplication1.clsINI.INI_LEGGI(a, "DIGITAL 1", "SRC NAME", ""), WindowsApplication1.clsINI.INI_LEGGI(a, "DIGITAL 2", "SRC NAME", "")})
    End Sub

    <Fact>
    Public Sub RemovingFromFullListsKeepsTheLastPoint()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        Dim full = ZLinkUi.ConfigWith(20, 50)
        ZLinkUi.LoadConfig(f, full)
        Ui.Run(Sub()
                   ZLinkUi.GoToPage(f, StatiWizard.CONFIGDIGITALI)
                   f.UcZLINKlistDigitali.lst.Items(0).Selected = True
                   f.UcZLINKlistDigitali.btnElimina.PerformClick()
                   ' Next moves from the digital page to the analog page before the analog list is
                   ' edited.
                   f.btnAvanti.PerformClick()
                   f.UcZLINKlistAnalogiche.lst.Items(0).Selected = True
                   f.UcZLINKlistAnalogiche.btnElimina.PerformClick()
               End Sub)
        Dim a = ZLinkUi.TempCfg()
        ZLinkUi.SaveConfig(f, a)
        Assert.Empty(Ui.Messages)
        ' Keys ending in POINTS are read from CONFIGURATION; the others are sections whose SRC
        ' NAME is read. Deleting the first point shifts every point down one section, so DIGITAL 1
        ' now holds D2 and the last section, DIGITAL 19, holds D20.
        Assert.Equal({"19", "D2", "D20", "49", "A2", "A50"}, {"DIGITAL POINTS", "DIGITAL 1", "DIGITAL 19", "ANALOG POINTS", "ANALOG 1", "ANALOG 49"}.Select(
                     Function(k) If(k.EndsWith("POINTS"), WindowsApplication1.clsINI.INI_LEGGI(a, "CONFIGURATION", k, ""), WindowsApplication1.clsINI.INI_LEGGI(a, k, "SRC NAME", ""))))
    End Sub

    <Fact>
    Public Sub ModeSwitchKeepsTheMasterSlaveChoice()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        Ui.Run(Sub()
                   ZLinkUi.GoToPage(f, StatiWizard.CONFIGMODO)
                   f.cmbFunzionamento.SelectedIndex = 0
                   Assert.Equal({EasyZLINK1.My.Resources.bridgeMaster, EasyZLINK1.My.Resources.bridgeSlave}, f.ComboBoxTipoMSSL.Items.Cast(Of String)())
                   f.ComboBoxTipoMSSL.SelectedIndex = 1
                   f.cmbFunzionamento.SelectedIndex = 1
                   Assert.Equal({EasyZLINK1.My.Resources.remoteMaster, EasyZLINK1.My.Resources.remoteSlave}, f.ComboBoxTipoMSSL.Items.Cast(Of String)())
                   Assert.Equal(1, f.ComboBoxTipoMSSL.SelectedIndex)
                   Assert.Equal(EasyZLINK1.My.Resources.funzRemote, f.lblModoFunzionamento.Text)
                   f.cmbFunzionamento.SelectedIndex = 0
                   Assert.Equal(EasyZLINK1.My.Resources.bridgeSlave, f.ComboBoxTipoMSSL.Text)
                   Assert.Equal(EasyZLINK1.My.Resources.funzBridge, f.lblModoFunzionamento.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub PresetsFillTheRadioSettings()
        Ui.Reset()
        Dim f = ZLinkUi.StartZLink()
        Ui.Run(Sub()
                   ZLinkUi.GoToPage(f, StatiWizard.CONFIGRADIO)
                   f.TrackBarTimeoutRadio.Value = 8
                   Assert.Equal("250", f.TextBoxmsTimeoutRadio.Text)
                   f.ButtonLoadMeshSimple.PerformClick()
                   Assert.Equal({3D, 16D, 4D}, {f.NumericUpDownRetryRadio.Value, CDec(f.TrackBarTimeoutRadio.Value), CDec(f.TrackBarTimeoutBus.Value)})
                   Assert.Equal({"500", "125"}, {f.TextBoxmsTimeoutRadio.Text, f.TextBoxmsTimeoutBus.Text})
                   f.ButtonLoadPuntoPunto.PerformClick()
                   Assert.Equal(1D, f.NumericUpDownRetryRadio.Value)
               End Sub)
    End Sub

End Class
