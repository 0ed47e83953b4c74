Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports WindowsApplication1
Imports R = WindowsApplication1.My.Resources.Resources

''' <summary>
''' New configuration: the S401 wizard from the bus to the completed page, through the real form.
''' Catalogue modules: 0 Z-USER, 1 ZC-IO8, 2 Z-AI4, 3 S-311D.
''' </summary>
Public Class WizardTests
    Implements IDisposable

    ''' <summary>The configuration is shared: each test leaves it empty, of the first model, for the others.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit disposes each test's class instance after the test. The static lists are cleared
        ' on the UI thread and the model is set back to v1, so no test sees another's modules,
        ' readings, functions or writes.
        Ui.Run(Sub()
                   clsS401cfg.ListModuli.Clear()
                   clsS401cfg.ListLetture.Clear()
                   clsS401cfg.ListFunzioni.Clear()
                   clsS401cfg.ListScritture.Clear()
                   globals.currentModel = globals.EnumS401models.v1
               End Sub)
    End Sub

    ''' <summary>Raises a control's protected On... event method, as the mouse or the focus would.</summary>
    Private Shared Sub Fire(c As Control, name As String, e As EventArgs)
        ' GetMethod with NonPublic and Instance finds the protected On... method inherited from
        ' Control by name. Invoking it runs the same handlers a real event would.
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Drops list module i onto the bus, at its start or after the last module.</summary>
    Private Shared Sub Drop(f As Procedura_guidata, i As Integer, Optional atStart As Boolean = False)
        Dim bus = f.UcS401cfgMasterBus1
        ' DragEventArgs carries screen coordinates, so a point on the bus is converted. x = 0
        ' drops at the start and Width - 1 drops after the last module; y = 10 keeps the point
        ' inside the bus.
        Dim p = bus.PointToScreen(New Point(If(atStart, 0, bus.Width - 1), 10))
        ' The dragged data is the list item control itself, wrapped in a DataObject, with Copy as
        ' both the allowed and the chosen effect.
        Fire(bus, "OnDragDrop", New DragEventArgs(New DataObject(f.listaModuli.items(i)), 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Private Shared Function ToBus(ParamArray modules As Integer()) As Procedura_guidata
        ' Model 0 is S401; see StartS401Offline.
        Return ToBusOfModel(0, modules)
    End Function

    ''' <summary>Offline with the model (Ui.StartS401Offline), New configuration, Next: the bus page with these modules dropped.</summary>
    Private Shared Function ToBusOfModel(model As Integer, ParamArray modules As Integer()) As Procedura_guidata
        ' Clears answers and messages left by earlier tests, so Ui.Messages holds only this test's
        ' message boxes.
        Ui.Reset()
        Dim f = Ui.StartS401Offline(model)
        Ui.Run(Sub()
                   f.btnNuovaCfg.Select() ' as a mouse click does: the page that goes away holds the focus
                   f.btnNuovaCfg.PerformClick()
                   ' Next after New configuration shows the bus page, where the modules are
                   ' dropped in the order given.
                   f.btnAvanti.PerformClick()
                   For Each m In modules
                       Drop(f, m)
                   Next
               End Sub)
        Return f
    End Function

    Private Shared Sub Click(b As Button, Optional times As Integer = 1)
        ' All the clicks run in one UI-thread action. times is how many pages Next or Back passes
        ' in one call.
        Ui.Run(Sub()
                   For i = 1 To times
                       b.PerformClick()
                   Next
               End Sub)
    End Sub

    Private Shared Function Shows(f As Procedura_guidata, c As Control) As Boolean
        ' The shown page is always TabPages(0), since the wizard keeps only one page in the tab
        ' control (StartsOnTheWelcomePage checks TabCount = 1). Contains also finds nested
        ' controls.
        Return Ui.Run(Function() f.TabControl1.TabPages(0).Contains(c))
    End Function

    Private Shared Function Rows(Of T As Control)(list As Control) As List(Of T)
        ' Ordering by Top, then Left, gives the rows in the order they are drawn, independent of
        ' the order of the Controls collection.
        Return Ui.Run(Function() list.Controls.OfType(Of T)().OrderBy(Function(c) c.Top).ThenBy(Function(c) c.Left).ToList())
    End Function

    Private Shared Function Names(Of T)(items As IEnumerable(Of T), name As Func(Of T, String)) As String
        ' For example, modules Z-USER and ZC-IO8 give "Z-USER,ZC-IO8".
        Return String.Join(",", items.Select(name))
    End Function

    ''' <summary>Clicks module i of a read/write bus and checks these registers in its dialog.</summary>
    Private Shared Sub Pick(bus As ucS401RWBus, i As Integer, ParamArray regs As String())
        ' Queued first, so the timer finds the handler when the click opens
        ' frmSetLettureScritture. Each register is checked at its index among the dialog's items,
        ' then OK is pressed.
        Ui.OnDialog(Sub(d)
                        Dim s = DirectCast(d, frmSetLettureScritture)
                        For Each reg In regs
                            s.CheckedListBox1.SetItemChecked(s.CheckedListBox1.Items.IndexOf(reg), True)
                        Next
                        s.btnOk.PerformClick()
                    End Sub)
        ' bus.Controls(i) goes by the collection's order. The click at (5, 5) lands inside the
        ' module's control.
        Ui.Run(Sub() Fire(bus.Controls(i), "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
    End Sub

    ''' <summary>Bus of Z-USER, Next twice, readings USR-HREG (numeric) and USR-COIL (boolean).</summary>
    Private Shared Function ToReadings(ParamArray modules As Integer()) As Procedura_guidata
        Dim f = ToBus(modules)
        ' From the bus page, two Nexts pass the address page and reach the readings page.
        Click(f.btnAvanti, 2)
        Pick(f.UcS401RWBus1, 0, "USR-HREG", "USR-COIL")
        Return f
    End Function

    ''' <summary>Adds a function and edits it into GATE(USR-COIL, USR-HREG) with upper threshold 100.</summary>
    Private Shared Sub AddGate(f As Procedura_guidata)
        ' The new function is edited through the btnAdv of the last row, which is the row just
        ' added. The editor's handler is queued before that click.
        Click(f.btnFunzioneAggiungi)
        Ui.OnDialog(Sub(d)
                        Dim e = DirectCast(d, frmS401funzione)
                        e.cmbFunz.SelectedItem = "GATE"
                        ' The thresholds control is the only ucS401Soglie on the editor. The upper
                        ' threshold is enabled and set to 100.
                        Dim s = e.Controls.OfType(Of ucS401Soglie)().Single()
                        s.chkSupValEnable.Checked = True
                        s.numSupVal.Value = 100
                        e.btnOK.PerformClick()
                    End Sub)
        Click(Rows(Of ucS401funzioneItem)(f.UcS401funzioni1).Last().btnAdv)
    End Sub

    ''' <summary>
    ''' Sets the address text and raises Validating with a new CancelEventArgs. A True result means
    ''' the handler left Cancel unset, so the address was accepted.
    ''' </summary>
    Private Shared Function Validate(item As ucS401cfgAddressItem, text As String) As Boolean
        Return Ui.Run(Function()
                          item.txtAddr.Text = text
                          Dim e As New CancelEventArgs()
                          Fire(item.txtAddr, "OnValidating", e)
                          Return Not e.Cancel
                      End Function)
    End Function

    <Fact>
    Public Sub BusPageAddsAndRemovesModules()
        Dim f = ToBus()
        Click(f.btnAvanti)
        ' Next with an empty bus shows only ErroreBusVuoto and stays on the bus page.
        Assert.Equal({R.ErroreBusVuoto}, Ui.Messages)
        Assert.True(Shows(f, f.UcS401cfgMasterBus1))
        Ui.Run(Sub()
                   ' the menu opens at the right-click on ZC-IO8; the pointer is on another item when its entry is clicked
                   Dim item = f.listaModuli.items(1)
                   Cursor.Position = item.PointToScreen(New Point(10, item.Height \ 2 + 8))
                   f.listaModuli.ContextMenuStrip1.Show(Cursor.Position)
                   ' The entry must add the right-clicked ZC-IO8, not Z-USER, which is under the
                   ' pointer at the click. Z-USER is then dropped at the start, which gives
                   ' "Z-USER,ZC-IO8".
                   Cursor.Position = f.listaModuli.items(0).PointToScreen(New Point(10, 10))
                   f.listaModuli.AggiungiModuloToolStripMenuItem.PerformClick()
                   f.listaModuli.ContextMenuStrip1.Close()
                   Drop(f, 0, atStart:=True)
               End Sub)
        Assert.Equal("Z-USER,ZC-IO8", Names(clsS401cfg.ListModuli, Function(m) m.Name))
        Dim items = Rows(Of ucS401cfgMasterBusItem)(f.UcS401cfgMasterBus1)
        Assert.Equal(2, items.Count)
        ' The row menu's first entry removes the module at that row, which is Z-USER here.
        Ui.Run(Sub() items(0).ToolStripMenuItem1.PerformClick())
        Assert.Equal("ZC-IO8", Names(clsS401cfg.ListModuli, Function(m) m.Name))
        Assert.Single(Rows(Of ucS401cfgMasterBusItem)(f.UcS401cfgMasterBus1))
        ' Only the empty-bus message was recorded, so removing a module asks nothing.
        Assert.Single(Ui.Messages)
    End Sub

    <Fact>
    Public Sub AddressesAreAcceptedOrRefused()
        ' Z-USER, ZC-IO8 and S-311D, by the catalogue order in the class summary.
        Dim f = ToBus(0, 1, 3)
        Click(f.btnAvanti)
        Assert.True(Shows(f, f.UcS401cfgModuli1))
        Dim items = Rows(Of ucS401cfgAddressItem)(f.UcS401cfgModuli1)
        ' ZC-IO8 at address 2, 9600 baud (switch code 1 at bit 6), on the 8-switch picture
        Assert.True(Ui.Run(Function() items(1).UcDratefenDIPSW1.work8 AndAlso items(1).UcDratefenDIPSW1.Visible))
        Assert.Equal(2 + 64, items(1).UcDratefenDIPSW1.Value)
        ' 248 is accepted for Z-USER. For ZC-IO8, 64 is outside 1 - 63 and 3 is already S-311D's
        ' address, so both are refused, one message each. 5 is accepted.
        Assert.True(Validate(items(0), "248"))
        Assert.False(Validate(items(1), "64"))
        Assert.False(Validate(items(1), "3"))
        Assert.True(Validate(items(1), "5"))
        Assert.Equal({R.msgIndirizzoFuoriIntervallo & ": 1 - 63", R.msgIndirizzoInUso}, Ui.Messages)
        ' Addresses in bus order: Z-USER 248, ZC-IO8 5, S-311D 3.
        Assert.Equal("248,5,3", Names(clsS401cfg.ListModuli, Function(m) CStr(m.Address)))
        ' Only the address bits change: 5 + 64, with the baud code still at bit 6.
        Assert.Equal(5 + 64, items(1).UcDratefenDIPSW1.Value)
        Dim info As String = Nothing
        ' The instructions dialog has a single TextBox. Its text is captured before the dialog is
        ' closed with OK.
        Ui.OnDialog(Sub(d)
                        info = d.Controls.OfType(Of TextBox)().Single().Text
                        d.DialogResult = DialogResult.OK
                    End Sub)
        Click(items(2).btnIstruzioni)
        Assert.Equal(String.Format(R.msgInfoAddressS401, 3, "0", "9600"), info)
    End Sub

    <Fact>
    Public Sub ReadingsAreChosenAndEdited()
        Dim f = ToBus(0)
        ' Bus page, address page, readings page. The third Next is refused because no reading is
        ' chosen.
        Click(f.btnAvanti, 3)
        Assert.Equal({R.ErroreNessunaLettura}, Ui.Messages)
        Assert.True(Shows(f, f.UcS401letture1))
        Pick(f.UcS401RWBus1, 0, "USR-HREG", "USR-IREG", "USR-COIL")
        ' the first row dropped on the third goes where the drop line is drawn, above the third
        Dim before = Rows(Of ucS401lettureItem)(f.UcS401letture1)
        Ui.Run(Sub()
                   ' The point is 5 px below the top of the third row. Moving USR-HREG there turns
                   ' HREG,IREG,COIL into IREG,HREG,COIL.
                   Dim p = f.UcS401letture1.PointToScreen(New Point(10, before(2).Top + 5))
                   Fire(f.UcS401letture1, "OnDragDrop", New DragEventArgs(New DataObject(before(0)), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move))
               End Sub)
        Assert.Equal("USR-IREG,USR-HREG,USR-COIL", Names(clsS401cfg.ListLetture, Function(x) x.nome))
        Dim shown = Rows(Of ucS401lettureItem)(f.UcS401letture1)
        ' The rows drawn follow the new order of ListLetture.
        Assert.Equal("USR-IREG,USR-HREG,USR-COIL", Names(shown, Function(x) x.Lettura.nome))
        Ui.OnDialog(Sub(d)
                        Dim e = DirectCast(d, frmS401lettura)
                        e.txtUnitMeas.Text = "bar"
                        e.numScala.Value = 10
                        e.btnOK.PerformClick()
                    End Sub)
        ' Edits the first row, now USR-IREG, so ListLetture(0) must hold the unit and scale.
        Click(shown(0).btnAdv)
        Dim l = clsS401cfg.ListLetture(0)
        Assert.Equal("bar", l.unitaMisura)
        Assert.Equal(10.0F, l.scale)
        ' Delete with no row selected gives msgNoReadingSelected. The row menu then removes
        ' USR-HREG, the second row.
        Click(f.btnLetturaElimina)
        Ui.Run(Sub() shown(1).ToolStripMenuItem1.PerformClick())
        Assert.Equal("USR-IREG,USR-COIL", Names(clsS401cfg.ListLetture, Function(x) x.nome))
        Assert.Equal(2, Rows(Of ucS401lettureItem)(f.UcS401letture1).Count)
        Assert.Equal({R.ErroreNessunaLettura, R.msgNoReadingSelected}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub FunctionIsAddedEditedAndDeleted()
        ' a catalogue entry with fewer than five numbers is left out of the function list
        Dim catalogue = Path.GetTempFileName()
        ' HALF has two numbers, fewer than five. Load still returns True, but the list of function
        ' names is unchanged.
        File.WriteAllText(catalogue, "[FUNCTIONS LIST-en]" & vbLf & "HALF=1,0" & vbLf)
        Dim names = clsFunzioneIniList.ItemNames
        Assert.True(clsFunzioneIniList.Load(catalogue))
        Assert.Equal(names, clsFunzioneIniList.ItemNames)
        Dim f = ToReadings(0)
        ' Answers msgConfermaFunzioni, shown by Next from the readings page.
        Ui.Answer(True)
        Click(f.btnAvanti)
        Assert.True(Shows(f, f.UcS401funzioni1))
        ' Nothing is selected yet, which records msgNoFunctionSelected.
        Click(f.btnFunzioneElimina)
        AddGate(f)
        Dim fn = clsS401cfg.ListFunzioni.Single()
        ' The operands come from the two readings picked, USR-COIL as the first and USR-HREG as
        ' the second.
        Assert.Equal("GATE USR-COIL USR-HREG", fn.nomeFunzione & " " & fn.op1 & " " & fn.op2)
        Assert.True(fn.sogliaSupAttiva)
        Assert.Equal(100.0F, fn.sogliaSup)
        Dim row = Rows(Of ucS401funzioneItem)(f.UcS401funzioni1).Single()
        Ui.Run(Sub() row.ToolStripMenuItem1.PerformClick())
        Assert.Empty(clsS401cfg.ListFunzioni)
        Assert.Empty(Rows(Of ucS401funzioneItem)(f.UcS401funzioni1))
        Assert.Equal({R.msgConfermaFunzioni, R.msgNoFunctionSelected}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub WriteIsAddedWithItsTrigger()
        Dim f = ToReadings(0, 1)
        ' Answers the function confirmation. The answer before the second Next covers the message
        ' shown when leaving the functions page.
        Ui.Answer(True)
        Click(f.btnAvanti)
        AddGate(f)
        Ui.Answer(True)
        Click(f.btnAvanti)
        Assert.True(Shows(f, f.UcS401scritture1))
        Click(f.btnScritturaElimina)
        ' DO1 on ZC-IO8, the second module of the write bus. The new write starts with the reading
        ' USR-COIL as its source.
        Pick(f.UcS401RWBus2, 1, "DO1")
        Dim w = clsS401cfg.ListScritture.Single()
        Assert.Equal(R.scritturaLettura & "USR-COIL", w.nomeFL)
        ' the row set to a custom register, then the function and DO1 chosen in the dialog
        Dim row = Rows(Of ucS401ScrittureItem)(f.UcS401scritture1).Single()
        ' Register index 0 leaves the write's register name empty, as asserted below.
        Ui.Run(Sub() row.cmbRegistro.SelectedIndex = 0)
        Assert.Equal("", w.nomeRegistro)
        Ui.OnDialog(Sub(d)
                        Dim e = DirectCast(d, frmS401scrittura)
                        ' "F" is the name of the function that AddGate made
                        ' (BackNavigationKeepsEverything reads it from the row).
                        e.cmbFL.SelectedItem = R.scritturaFunzione & "F"
                        e.chkTriggerEnable.Checked = True
                        e.cmbRegistro.SelectedItem = "DO1"
                        e.btnOK.PerformClick()
                    End Sub)
        Click(row.btnAdv)
        Assert.Equal(R.scritturaFunzione & "F", w.nomeFL)
        ' ZC-IO8 keeps address 2, the value it gets when dropped (see
        ' AddressesAreAcceptedOrRefused).
        Assert.Equal("ZC-IO8 ADDR = 2 DO1", w.nomeModulo & " " & w.nomeRegistro)
        Assert.True(w.triggerEnable)
        Assert.Equal(R.msgNoWritingSelected, Ui.Messages.Last())
    End Sub

    <Fact>
    Public Sub SystemAndSlaveValuesAreSet()
        Dim f = ToReadings(0)
        ' Both confirmations are declined, and the next page shown is the display page, as Shows
        ' asserts.
        Ui.Answer(False)
        Ui.Answer(False)
        Click(f.btnAvanti)
        Assert.True(Shows(f, f.Anteprima_contrasto))
        Dim dim1 = Ui.Run(Function()
                              f.cmbVisAutoscrollOnOff.SelectedIndex = 1
                              f.Filter_level.Value = 1
                              ' Setting Value from code raises no Scroll, so OnScroll is fired to
                              ' run the contrast preview. Level 1 must darken its red below 255.
                              Fire(f.Filter_level, "OnScroll", EventArgs.Empty)
                              Return f.Anteprima_contrasto.ForeColor
                          End Function)
        Assert.True(f.numVisAutoscroll.Enabled)
        Assert.Equal(1D, f.numVisAutoscroll.Value)
        Assert.True(dim1.R < 255)
        Click(f.btnAvanti)
        ' The slave Modbus group is off until the on/off combo is set to index 1.
        Assert.False(Ui.Run(Function() f.gboxModbus.Enabled))
        Ui.Run(Sub()
                   f.cmbModBusSlaveOnOff.SelectedIndex = 1
                   f.numModBusSlaveAddr.Value = 7
                   f.cmbModBusSlaveBaud.SelectedIndex = 4
               End Sub)
        Assert.True(Ui.Run(Function() f.gboxModbus.Enabled))
        Click(f.btnAvanti)
        Assert.True(Shows(f, f.btnSaveCfgFile))
        Click(f.btnIndietro)
        ' Back from the completed page finds the slave values as they were set.
        Assert.Equal("1 7 4", Ui.Run(Function() $"{f.cmbModBusSlaveOnOff.SelectedIndex} {f.numModBusSlaveAddr.Value} {f.cmbModBusSlaveBaud.SelectedIndex}"))
        Click(f.btnIndietro)
        Assert.Equal("1 1 1", Ui.Run(Function() $"{f.cmbVisAutoscrollOnOff.SelectedIndex} {f.numVisAutoscroll.Value} {f.Filter_level.Value}"))
    End Sub

    <Fact>
    Public Sub BackNavigationKeepsEverything()
        Dim f = ToBus(0, 1)
        Click(f.btnAvanti)
        ' Z-USER moves to 248. The result is not checked here; AddressesAreAcceptedOrRefused
        ' covers it.
        Validate(Rows(Of ucS401cfgAddressItem)(f.UcS401cfgModuli1)(0), "248")
        Click(f.btnAvanti)
        Pick(f.UcS401RWBus1, 0, "USR-HREG", "USR-COIL")
        Ui.Answer(True)
        Click(f.btnAvanti)
        AddGate(f)
        Ui.Answer(True)
        Click(f.btnAvanti)
        Pick(f.UcS401RWBus2, 1, "DO1")
        ' Writes page, then display page, then slave page, then the completed page.
        Click(f.btnAvanti, 3)
        Assert.True(Shows(f, f.btnSaveCfgFile))
        ' Encodes all four lists into one snapshot, which must be unchanged after going back to
        ' the bus page.
        Dim saved = Ui.Run(Function() String.Join("|", clsS401cfg.ListModuli.Select(Function(m) m.encode()).Concat(
                                clsS401cfg.ListLetture.Select(Function(x) x.encode())).Concat(
                                clsS401cfg.ListFunzioni.Select(Function(x) x.encode())).Concat(
                                clsS401cfg.ListScritture.Select(Function(x) x.encode()))))
        ' Completed page, then slave page, then display page, then the writes page.
        Click(f.btnIndietro, 3)
        Assert.Single(Rows(Of ucS401ScrittureItem)(f.UcS401scritture1))
        Click(f.btnIndietro)
        Assert.Equal("F", Rows(Of ucS401funzioneItem)(f.UcS401funzioni1).Single().txtNome.Text)
        Click(f.btnIndietro)
        Assert.Equal(2, Rows(Of ucS401lettureItem)(f.UcS401letture1).Count)
        Click(f.btnIndietro)
        Assert.Equal("248", Rows(Of ucS401cfgAddressItem)(f.UcS401cfgModuli1)(0).txtAddr.Text)
        Click(f.btnIndietro)
        Assert.Equal(2, Rows(Of ucS401cfgMasterBusItem)(f.UcS401cfgMasterBus1).Count)
        ' Walking back rebuilds every page from the lists without changing them.
        Assert.Equal(saved, Ui.Run(Function() String.Join("|", clsS401cfg.ListModuli.Select(Function(m) m.encode()).Concat(
                                clsS401cfg.ListLetture.Select(Function(x) x.encode())).Concat(
                                clsS401cfg.ListFunzioni.Select(Function(x) x.encode())).Concat(
                                clsS401cfg.ListScritture.Select(Function(x) x.encode())))))
    End Sub

    ''' <summary>
    ''' Work offline opens the model page: Back returns to the connection page; S401 v2 chosen there is
    ''' the model of the new configuration saved from the completed page.
    ''' </summary>
    <Fact>
    Public Sub OfflineModelReachesTheSavedFile()
        Ui.Reset()
        Dim f = Ui.StartS401()
        Ui.Run(Sub()
                   f.btnAvanti.PerformClick()
                   f.btnOffline.PerformClick()
                   ' Work offline shows the model page (TabPage19), and Back returns to the
                   ' connection page (TabPage2).
                   Assert.Same(f.TabPage19, f.TabControl1.TabPages(0))
                   f.btnIndietro.PerformClick()
                   Assert.Same(f.TabPage2, f.TabControl1.TabPages(0))
               End Sub)
        ' Model 1 is S401 v2, with one Z-USER on the bus.
        f = ToBusOfModel(1, 0)
        Click(f.btnAvanti, 2)
        Pick(f.UcS401RWBus1, 0, "USR-HREG")
        ' Both confirmations are declined, so three Nexts reach the completed page (see
        ' SystemAndSlaveValuesAreSet).
        Ui.Answer(False)
        Ui.Answer(False)
        Click(f.btnAvanti, 3)
        Dim p = S401FileTests.TempFile()
        Ui.AnswerFileDialog(p)
        Click(f.btnSaveCfgFile)
        Assert.Contains("MODEL=1", File.ReadAllLines(p))
    End Sub

    ''' <summary>A module whose catalogue file stops loading early (its last baud rate without a code) still shows on the buses.</summary>
    <Fact>
    Public Sub ModuleWithABrokenCatalogueFileStaysOnTheBuses()
        ' The catalogue is static and keeps Z-BROKEN once it is added, so it is loaded only the
        ' first time.
        If Not clsModuleIniList.Exists("Z-BROKEN") Then
            ' the catalogue gets it as the start loads it (it stays, module 4, for the tests after this)
            Dim broken = Path.GetTempFileName()
            ' BAUD RATES ends with 19200 and no code after it.
            File.WriteAllText(broken, "[MODULE CFG]" & vbLf & "BAUD RATES=9600,3,19200" & vbLf)
            Dim catalogue = Path.GetTempFileName()
            File.WriteAllText(catalogue, "[MODULES LIST]" & vbLf & "Z-BROKEN=" & broken & vbLf & "END=" & vbLf)
            Dim ini = globals.pathFileIni
            Ui.Run(Sub()
                       ' pathFileIni points at the catalogue only while Load runs, and is then
                       ' restored for the other tests.
                       globals.pathFileIni = catalogue
                       clsModuleIniList.Load(catalogue)
                       globals.pathFileIni = ini
                   End Sub)
        End If
        ' Z-BROKEN is module 4, after the four catalogue modules.
        Dim f = ToBus(0, 4)
        Assert.Equal("Z-USER,Z-BROKEN", Names(clsS401cfg.ListModuli, Function(m) m.Name))
        Assert.Equal(2, Rows(Of ucS401cfgMasterBusItem)(f.UcS401cfgMasterBus1).Count)
        Click(f.btnAvanti, 2)
        ' Two Nexts reach the readings page, whose bus also shows both modules.
        Assert.Equal(2, Rows(Of ucS401RWBusItem)(f.UcS401RWBus1).Count)
    End Sub

    ''' <summary>A master baud that ZC-IO8 lacks marks it not available and takes it off the bus.</summary>
    <Fact>
    Public Sub MasterBaudThatAModuleLacks()
        Dim f = ToBus(0, 1)
        ' Back leads to the master settings page, where the master baud is chosen.
        Click(f.btnIndietro)
        Ui.Run(Sub() f.cmbModBusMasterBaud.SelectedIndex = BaudRateList.IndexOf(57600))
        Click(f.btnAvanti)
        ' ZC-IO8 leaves the bus and the list when Next is clicked with a baud it lacks.
        Assert.Equal("Z-USER", Names(clsS401cfg.ListModuli, Function(m) m.Name))
        Assert.Single(Rows(Of ucS401cfgMasterBusItem)(f.UcS401cfgMasterBus1))
        Assert.Equal(R.modListDisponibile, f.listaModuli.items(0).lblAvailable.Text)
        Assert.Equal(R.modListNonDisponibile, f.listaModuli.items(1).lblAvailable.Text)
        ' Pressing on an item marked not available records one message and adds nothing to the
        ' bus.
        Ui.Run(Sub() Fire(f.listaModuli.items(1), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        Assert.Single(Ui.Messages)
        Assert.Single(clsS401cfg.ListModuli)
    End Sub

    ''' <summary>
    ''' The readings dialog counts each box as it is checked: OK goes off past 20 readings, with its
    ''' message, and on again below. With 20 a click on a bus module refuses with the message and opens no dialog.
    ''' </summary>
    <Fact>
    Public Sub ReadingListIsFullAtTwenty()
        ' Five Z-USER modules and a ZC-IO8, which is module 5.
        Dim f = ToBus(0, 0, 0, 0, 0, 1)
        Click(f.btnAvanti, 2)
        For i = 0 To 3
            ' Four registers on each of the first four Z-USER modules give 16 readings, and DI1
            ' makes 17.
            Pick(f.UcS401RWBus1, i, "USR-HREG", "USR-IREG", "USR-COIL", "USR-IN")
        Next
        Pick(f.UcS401RWBus1, 5, "DI1")
        Dim okAfterEachBox As New List(Of Boolean)
        Ui.OnDialog(Sub(d)
                        Dim s = DirectCast(d, frmSetLettureScritture)
                        ' after this handler, so that the limit's message is answered too
                        s.BeginInvoke(New MethodInvoker(
                            Sub()
                                ' The three boxes bring the count to 20 with OK on. The fourth
                                ' makes 21 and turns OK off. Unchecking it gives 20 and turns OK
                                ' on again.
                                For Each box In {0, 1, 2, 3}
                                    s.CheckedListBox1.SetItemChecked(box, True)
                                    okAfterEachBox.Add(s.btnOk.Enabled)
                                Next
                                s.CheckedListBox1.SetItemChecked(3, False)
                                okAfterEachBox.Add(s.btnOk.Enabled)
                                s.btnOk.PerformClick()
                            End Sub))
                    End Sub)
        ' The fifth Z-USER's dialog, answered by the handler above.
        Ui.Run(Sub() Fire(f.UcS401RWBus1.Controls(4), "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        Assert.Equal({True, True, True, False, True}, okAfterEachBox)
        Assert.Equal(20, clsS401cfg.ListLetture.Count)
        Ui.Run(Sub() Fire(f.UcS401RWBus1.Controls(0), "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        ' One limit message from the dialog, and one from the refused click, which opened no
        ' dialog.
        Assert.Equal({R.raggiunteMaxLetture, R.raggiunteMaxLetture}, Ui.Messages)
        Assert.Equal(20, clsS401cfg.ListLetture.Count)
    End Sub

    ''' <summary>Removing a module drops its readings, the functions over them and its writes.</summary>
    <Fact>
    Public Sub ResyncAfterAModuleIsRemoved()
        Dim f = ToBus(0, 1)
        Click(f.btnAvanti, 2)
        ' DI1 is picked first, so the function added without editing takes it as its first
        ' operand.
        Pick(f.UcS401RWBus1, 1, "DI1")
        Pick(f.UcS401RWBus1, 0, "USR-HREG")
        Ui.Answer(True)
        Click(f.btnAvanti)
        Click(f.btnFunzioneAggiungi)
        Ui.Answer(True)
        Click(f.btnAvanti)
        Pick(f.UcS401RWBus2, 1, "DO1")
        Assert.Equal("DI1", clsS401cfg.ListFunzioni.Single().op1)
        Assert.Single(clsS401cfg.ListScritture)
        ' Writes page, then functions, readings, address page and bus page.
        Click(f.btnIndietro, 4)
        Dim zc = Rows(Of ucS401cfgMasterBusItem)(f.UcS401cfgMasterBus1).Last()
        Ui.Run(Sub() zc.ToolStripMenuItem1.PerformClick())
        Click(f.btnAvanti, 2)
        ' The readings of ZC-IO8 are dropped when the pages are passed again.
        Assert.Equal("USR-HREG", Names(clsS401cfg.ListLetture, Function(x) x.nome))
        Click(f.btnAvanti, 2)
        Assert.True(Shows(f, f.UcS401scritture1))
        ' The function over DI1 and the write to DO1 went with ZC-IO8.
        Assert.Empty(clsS401cfg.ListFunzioni)
        Assert.Empty(clsS401cfg.ListScritture)
    End Sub

End Class
