' Runs a step-by-step configuration wizard on a single form, showing exactly one tab page at a
' time, chosen by the current state value. On load every designer tab page is moved into an array
' indexed by that state enum, and nuovaTab swaps in the page for the current state. The Next and
' Back handlers move the state along a fixed graph. They call the shared configuration object's
' Resync methods when entering the reading, function and write pages going forward, and they use
' three flags to remember which optional pages were visited. A connection is found in one of three
' ways: probing every serial port with fixed parameters, checking parameters the user picked on
' the manual search page, or an automatic search that is prepared here and handed to Timer3.
' Message helpers show modal dialogs placed from this form's location and size.
Imports System.Drawing.Imaging
Imports System.IO.Ports
Imports System.Threading
Imports System.Windows.Forms

Partial Public Class Procedura_guidata
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when the question dialog closes with OK; the dialog is disposed on both
    ''' paths.
    ''' </summary>
    Public Function visualizzaConfermaMsg(ByVal s As String) As Boolean
        Dim mff = New frmVisualizzaMessaggio(EnumMessageMode.MsgQuestion, s, Me.Location, Me.Size)
        If mff.ShowDialog() = DialogResult.OK Then
            mff.Dispose()
            Return True
        End If
        mff.Dispose()
        Return False
    End Function

    Public Sub visualizzaMsg(ByVal s As String)
        Dim mff = New frmVisualizzaMessaggio(EnumMessageMode.MsgInformation, s, Me.Location, Me.Size)
        mff.ShowDialog()
        mff.Dispose()
    End Sub

    ''' <summary>
    ''' Shows s first, then, if an exception is given, a second dialog with ex.ToString(), which
    ''' includes the exception type, message and stack trace.
    ''' </summary>
    Public Sub visualizzaMsgErrore(ByVal s As String, ByVal ex As Exception)
        Dim mff = New frmVisualizzaMessaggio(EnumMessageMode.MsgInformation, s, Me.Location, Me.Size)
        mff.ShowDialog()
        mff.Dispose()
        If (ex IsNot Nothing) Then
            Dim mff2 = New frmVisualizzaMessaggio(EnumMessageMode.MsgInformation, ex.ToString(), Me.Location, Me.Size)
            mff2.ShowDialog()
            mff2.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Leaves ToolStripMenuItem1 as the only top-level menu item, dropping whatever else the
    ''' designer placed on the strip.
    ''' </summary>
    Public Sub EasySetupInit()
        MenuStrip1.Items.Clear()
        MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem1})
    End Sub


    ''' <summary>
    ''' Serial wrapper used to list ports; it is closed when the form closes.
    ''' </summary>
    Private mCom As New clsSeriale
    Private mRtu As New clsModbus
    ''' <summary>
    ''' Holds every designer tab page, indexed by EnumStato value, so the enum order must match the
    ''' designer page order.
    ''' </summary>
    Private tabs() As TabPage = {}



    ''' <summary>
    ''' Current wizard step, also used as the index into tabs; Load overwrites this initial value
    ''' with WelcomeScreen.
    ''' </summary>
    Dim stato As EnumStato = EnumStato.ConfigProtocolloModbusMaster
    ''' <summary>
    ''' showStato treats any value other than 4 or 6 as 8.
    ''' </summary>
    Dim ncifre As Integer = 4	'cifre = 4 - 6 - 8
    Dim VALIs(-1) As Integer
    Dim dimVALIS As Integer = 0
    Dim wkdir As String = ""

    ''' <summary>
    ''' btnRicercaAut_Click reads only the third comma field of each entry, an "x-y" range, to count
    ''' attempts: each "1-15" gives 15, so 60 per port.
    ''' </summary>
    Dim ra_values As String() = {"6,0,1-15", "3,0,1-15", "8,0,1-15", "5,0,1-15"}
    Dim ra_index As Integer = 0
    Dim ra_addr As Integer = 0
    Dim ra_addr_max As Integer = 0
    ''' <summary>
    ''' Total attempts for the automatic search: the number of ports times the sum of the range
    ''' sizes in ra_values.
    ''' </summary>
    Dim ra_total As Integer = 0
    Dim ra_tent As Integer = 0
    Dim ra_newAddr As Boolean = True


    Public isOffline As Boolean = False

    ''' <summary>
    ''' Sets both culture and UI culture on the current thread before InitializeComponent, so
    ''' localized resources load in the language stored in the INI file (default "en"); if reading
    ''' it or building the culture throws, "en" is used.
    ''' </summary>
    Public Sub New()

        Try
            cult = clsINI.INI_LEGGI(pathFileIni, sezGenerale, keyLang, "en")
            Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(cult)
            Threading.Thread.CurrentThread.CurrentUICulture = System.Globalization.CultureInfo.CreateSpecificCulture(cult)
        Catch ex As Exception
            cult = "en"
            Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(cult)
            Threading.Thread.CurrentThread.CurrentUICulture = System.Globalization.CultureInfo.CreateSpecificCulture(cult)
        End Try


        ' Questa chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' User painting with double buffering, so controls are drawn off-screen and flicker less.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.EnableNotifyMessage Or ControlStyles.OptimizedDoubleBuffer, True)
        Me.UpdateStyles()
    End Sub
    Private Sub Procedura_guidata_Load(sender As Object, e As EventArgs) Handles Me.Load
        EasySetupInit()

        ' Major.Minor is followed by Build with no separator, so version 1.2 build 3 shows as
        ' "1.23".
        Me.Text = String.Format("EASY S401 {0}.{1}{2}", _
                                currentVersion.Major, currentVersion.Minor, currentVersion.Build)

        Label45.Text = String.Format("VER {0}.{1}{2}", _
                                     currentVersion.Major, currentVersion.Minor, currentVersion.Build)

        btnHelp.Enabled = False
        HelpToolStripMenuItem.Enabled = False
        cmbTotUnit.Visible = False
        Label70.Visible = False

        ' Each pass stores the current first page and removes it, so tabs keeps the original order
        ' and the control ends empty; with three pages tabs becomes {p0, p1, p2}.
        ReDim tabs(TabControl1.TabCount - 1)
        For i As Integer = 0 To TabControl1.TabCount - 1
            tabs(i) = TabControl1.TabPages(0)
            TabControl1.TabPages.RemoveAt(0)
        Next
        Button2.Enabled = False
        stato = EnumStato.WelcomeScreen
        ' Exactly one page is now shown at index 0, which nuovaTab relies on.
        TabControl1.TabPages.Add(tabs(stato))
        TabControl1.TabPages(0).Text = ""
        btnIndietro.Enabled = False
		txtStato.Text = My.Resources.StNonConnesso
		wkdir = clsINI.INI_LEGGI(pathFileIni, sezGenerale, keyWkDir, "")

		listaModuli.initModuli()
    End Sub
    ''' <summary>
    ''' The chosen culture is only written to the INI file; the constructor reads it, so it takes
    ''' effect on the next start, and b decides whether to warn the user about a restart.
    ''' </summary>
    Private Sub cambiaLingua(ByVal b As Boolean)
        Dim mfc As New frmSelezioneLinguaggio(cult)
        If (mfc.ShowDialog() = DialogResult.OK) Then
            clsINI.INI_SCRIVI(pathFileIni, sezGenerale, keyLang, mfc.cult)
            If (b) Then
                visualizzaMsg(My.Resources.avvertimentoRestart)
            End If
        End If
    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub
    Private Sub Btn_InviaCfg_Click(sender As Object, e As EventArgs) Handles Btn_InviaCfg.Click
        ' In offline mode, a device is searched first. If none answers, the manual search page
        ' opens with parity index 0 and baud index 6, Timer2_action runs once immediately, and
        ' Timer2 keeps going.
        If (isOffline AndAlso Not (ricercaOffline())) Then
            stato = EnumStato.RicercaManuale
            nuovaTab()
            btnIndietro.Enabled = True
            btnAvanti.Enabled = True
            cmbModbusParity.SelectedIndex = 0
            cmbModbusBaud.SelectedIndex = 6
            Timer2_action()
            Timer2.Start()

            Exit Sub
        End If


        ' These buttons stay disabled while sendModbus runs synchronously on this thread, and are
        ' re-enabled after it returns.
        btnSaveCfgFile.Enabled = False
        Btn_InviaCfg.Enabled = False
        btnTornaMenuCfg.Enabled = False
        pBar1.Value = 0
        pBar1.Visible = True

        sendModbus(pBar1, True)

        btnSaveCfgFile.Enabled = True
        Btn_InviaCfg.Enabled = True
        btnTornaMenuCfg.Enabled = True
        pBar1.Value = 0
        pBar1.Visible = False
    End Sub

    Private Sub Filter_level_Scroll(sender As Object, e As EventArgs) Handles Filter_level.Scroll
        setContrasto()
    End Sub

    ''' <summary>
    ''' Scales yellow by the slider fraction plus 0.35, capped at 1. For example, Value 5 of Maximum
    ''' 10 gives 0.85, and (255,255,0) becomes (216.75,216.75,0), which FromArgb receives as
    ''' 217,217,0 after conversion. At Value 0 the factor is 0.35.
    ''' </summary>
    Private Sub setContrasto()
        Dim r1, g1, b1 As Single
        Dim gg As Single
        Dim xb As Color

        xb = Color.Yellow
        r1 = xb.R
        g1 = xb.G
        b1 = xb.B

        gg = Filter_level.Value / Filter_level.Maximum

        gg = gg + 0.35
        If (gg > 1) Then
            gg = 1
        End If
        r1 = r1 * gg
        g1 = g1 * gg
        b1 = b1 * gg
        Anteprima_contrasto.ForeColor = Color.FromArgb(r1, g1, b1)
    End Sub

    Private Sub Procedura_guidata_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the serial port when the form closes.
        If (mCom.Serial_isOpen()) Then
            mCom.Serial_Close()
        End If
    End Sub

    Private Sub setLimits()
    End Sub

    'esegui le chiamate specifiche all'ingresso su ConfigLetture
    Private Sub SetStatoConfigLetture(Optional avanti As Boolean = True)
        ' Resync runs only when entering forward; the Back handler passes False to skip it.
        If avanti Then
            clsS401cfg.ResyncLetture()
        End If
        stato = EnumStato.ConfigLetture
        UcS401RWBus1.Initialize(frmSetLettureScritture.EnumSettingType.Reading)
        UcS401letture1.Initialize()
    End Sub

    'esegui le chiamate specifiche all'ingresso su ConfigScritture
    Private Sub SetStatoConfigScritture(Optional avanti As Boolean = True)
        If avanti Then
            clsS401cfg.ResyncScritture()
        End If
        stato = EnumStato.ConfigScritture
        UcS401RWBus2.Initialize(frmSetLettureScritture.EnumSettingType.Writing)
        UcS401scritture1.Initialize()
    End Sub

    ''' <summary>
    ''' Same pattern as the readings step: Resync only when moving forward, then the functions
    ''' control is initialized.
    ''' </summary>
    Private Sub SetStatoConfigFunzioni(Optional avanti As Boolean = True)
        If avanti Then
            clsS401cfg.ResyncFunzioni()
        End If
        stato = EnumStato.ConfigFunzioni
        UcS401funzioni1.Initialize()
    End Sub

    Private _moduliConfigurati As Boolean = False
    Private _funzioniConfigurate As Boolean = False
    Private _scrittureConfigurate As Boolean = False
    ''' <summary>
    ''' Each Case updates stato and may Exit Sub to stay on the current page; otherwise nuovaTab at
    ''' the end shows the page for the new state.
    ''' </summary>
    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        Dim confermato As Boolean = False
        Dim confermato2 As Boolean = False
        Select Case stato
            ' Both navigation buttons are disabled on the connection page and Button2 is enabled;
            ' the module-step flag is cleared for a fresh pass.
            Case EnumStato.WelcomeScreen
                Button2.Enabled = True
                stato = EnumStato.Connessione
                btnAvanti.Enabled = False
                btnIndietro.Enabled = False
                _moduliConfigurati = False

            Case EnumStato.ConfigProtocolloModbusMaster
                stato = EnumStato.ConfigBusMaster
                ' The same baud rate, taken from BaudRateList at the combo index, is given to the
                ' module list and to the bus configuration before the bus page is initialized.
                listaModuli.setMasterBusBaudRate(BaudRateList(cmbModBusMasterBaud.SelectedIndex))
                clsS401cfg.ResyncBus(BaudRateList(cmbModBusMasterBaud.SelectedIndex))
                UcS401cfgMasterBus1.Initialize()
            Case EnumStato.ConfigBusMaster
                ' An empty bus blocks Next; Exit Sub skips nuovaTab, so the page stays as it is.
                If (clsS401cfg.IsBusEmpty = True) Then
                    visualizzaMsg(My.Resources.ErroreBusVuoto)
                    Exit Sub
                End If
                stato = EnumStato.ConfigModuliBus
                UcS401cfgModuli1.Initialize()
                UcS401cfgModuli1.WizardStatus = ucS401cfgAddress.EnumWizardStatus.ConfigDipSwitch
                Label15.Text = My.Resources.statoConfigurazioneIndirizzi

            Case EnumStato.ConfigModuliBus
                ' This page has two sub-steps. From ConfigModule, if not every module is
                ' configured and the user confirms the question, the page stays; otherwise it
                ' switches to ConfigDipSwitch without changing tab. From ConfigDipSwitch, an empty
                ' bus leaves stato unchanged, and nuovaTab reloads the same page.
                Select Case (UcS401cfgModuli1.WizardStatus)
                    Case ucS401cfgAddress.EnumWizardStatus.ConfigModule
                        ' The question is asked only when some module is unconfigured (AndAlso
                        ' short-circuits); answering OK keeps the user here.
                        If (UcS401cfgModuli1.AreAllConfigured = False) AndAlso (visualizzaConfermaMsg(My.Resources.msgConfigAllModules) = True) Then
                            Exit Sub
                        End If
                        UcS401cfgModuli1.WizardStatus = ucS401cfgAddress.EnumWizardStatus.ConfigDipSwitch
                        Label15.Text = My.Resources.statoConfigurazioneIndirizzi
                        Exit Sub
                    Case ucS401cfgAddress.EnumWizardStatus.ConfigDipSwitch
                        If (clsS401cfg.IsBusEmpty = True) Then
                            visualizzaMsg(My.Resources.ErroreBusVuoto)
                        Else
                            _moduliConfigurati = True
                            SetStatoConfigLetture()
                        End If

                End Select
            Case EnumStato.ConfigLetture
                ' At least one reading is required. The functions page is offered first; if
                ' declined, the write page is offered; if that is declined too, the wizard goes to
                ' the system page. Once a page is accepted, its flag skips the question on later
                ' passes, and skipped steps still get their Resync call.
                If clsS401cfg.ListLetture.Count = 0 Then
                    visualizzaMsg(My.Resources.ErroreNessunaLettura)
                    Exit Sub
                End If
                If _funzioniConfigurate Then
                    confermato = True
                Else
                    confermato = visualizzaConfermaMsg(My.Resources.msgConfermaFunzioni)
                End If
                If confermato Then
                    _funzioniConfigurate = True
                    SetStatoConfigFunzioni()
                Else
                    If _scrittureConfigurate Then
                        confermato2 = True
                    Else
                        confermato2 = visualizzaConfermaMsg(My.Resources.msgConfermaScritture)
                    End If

                    If confermato2 Then
                        _scrittureConfigurate = True
                        clsS401cfg.ResyncFunzioni()
                        SetStatoConfigScritture()
                    Else
                        clsS401cfg.ResyncFunzioni()
                        clsS401cfg.ResyncScritture()
                        stato = EnumStato.ConfigSistema
                        setContrasto()
                        setAutoscroll()
                    End If
                End If
            Case EnumStato.ConfigFunzioni
                If _scrittureConfigurate Then
                    confermato2 = True
                Else
                    confermato2 = visualizzaConfermaMsg(My.Resources.msgConfermaScritture)
                End If

                If confermato2 Then
                    _scrittureConfigurate = True
                    SetStatoConfigScritture()
                Else
                    stato = EnumStato.ConfigSistema
                    setContrasto()
                    setAutoscroll()
                    clsS401cfg.ResyncScritture()
                End If
            Case EnumStato.ConfigScritture
                stato = EnumStato.ConfigSistema
                setContrasto()
                setAutoscroll()
            ' From the system page, Next jumps straight to the Modbus slave page.
            Case EnumStato.ConfigSistema
                stato = EnumStato.ConfigProtocolloModbusSlave
            Case EnumStato.ConfigFunzionamento
                ' Operating modes 0 and 2 pass through the totalizer page; any other index goes
                ' straight to alarm 1.
                If cmbFunz.SelectedIndex = 0 Or cmbFunz.SelectedIndex = 2 Then
                    stato = EnumStato.ConfigTotalizzatore
                Else
                    stato = EnumStato.ConfigAllarme1
                    SetStatoConfigAllarme1()
                End If
            Case EnumStato.ConfigTotalizzatore
                stato = EnumStato.ConfigAllarme1
                SetStatoConfigAllarme1()
            Case EnumStato.ConfigAllarme1
                stato = EnumStato.ConfigAllarme2
                SetStatoConfigAllarme2()
            Case EnumStato.ConfigAllarme2
                stato = EnumStato.ConfigUscita
                SetStatoConfigUscita()
            Case EnumStato.ConfigUscita
                stato = EnumStato.ConfigProtocolloModbusSlave
            Case EnumStato.ConfigProtocolloModbusSlave
                stato = EnumStato.ConfigCompletata
                btnAvanti.Enabled = True
                btnIndietro.Enabled = True
            Case EnumStato.ConfigCompletata
                stato = EnumStato.MenuConfigurazione
                btnAvanti.Enabled = False
                btnIndietro.Enabled = True
            ' The baud item text is cut at its first space and parsed, so "9600 bps" gives 9600.
            ' No selection, text without a space, or a non-numeric prefix throws, and the Catch
            ' reports "not connected".
            Case EnumStato.RicercaManuale
                'ricerca connessione manuale 
                'verifica campi inseriti e se connesso visualizza connesso 

                setOffline(False)


                Try
                    Dim baud As String
                    baud = cmbModbusBaud.Items(cmbModbusBaud.SelectedIndex)
                    baud = baud.Substring(0, baud.IndexOf(" "))

                    If checkConnected(cmbModbusCom.Items(cmbModbusCom.SelectedIndex),
                                      CInt(baud),
                                      cmbModbusParity.SelectedIndex,
                                      numModbusAddr.Value) Then
                        ' On success the manual search timer stops, the configuration menu opens,
                        ' the used parameters are shown, and the status bar is refreshed.
                        Timer2.Stop()
                        stato = EnumStato.MenuConfigurazione
                        btnAvanti.Enabled = False
                        btnIndietro.Enabled = True
                        visualizzaMsg(My.Resources.ConnessoAS401 + " : " + cmbModbusCom.SelectedItem + " Addr : " + String.Format("{0}", numModbusAddr.Value) + " Baud : " + baud + " Parity : " + cmbModbusParity.SelectedItem)
                        showStato()
                    Else
                        visualizzaMsg(My.Resources.NonConnessoaS401)
						txtStato.Text = My.Resources.StNonConnesso
					End If
                Catch ex As Exception
                    visualizzaMsg(My.Resources.NonConnessoaS401)
					txtStato.Text = My.Resources.StNonConnesso
				End Try


            Case EnumStato.SelezioneFirmware
                stato = EnumStato.MenuConfigurazione
                btnAvanti.Enabled = False
                btnIndietro.Enabled = True
                ' The offline combo index becomes the model, so its item order must match
                ' EnumS401models.
                currentModel = cmbOffline.SelectedIndex
                setLimits()
        End Select

        nuovaTab()
    End Sub
    ''' <summary>
    ''' Mirrors the forward graph. Back from the reading, function, write and system pages passes
    ''' False, so no Resync runs, and the flags pick the last optional page actually visited. Timers
    ''' owned by the page being left (Timer2 for the manual search, Timer4 for the test) are
    ''' stopped. Unlisted states keep stato, and nuovaTab reloads the same page.
    ''' </summary>
    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        Select Case stato
            Case EnumStato.ConfigProtocolloModbusMaster
                stato = EnumStato.MenuConfigurazione
                btnAvanti.Enabled = False
            Case EnumStato.ConfigBusMaster
                stato = EnumStato.ConfigProtocolloModbusMaster
            Case EnumStato.ConfigModuliBus
                Select Case (UcS401cfgModuli1.WizardStatus)
                    Case ucS401cfgAddress.EnumWizardStatus.ConfigModule
                        stato = EnumStato.ConfigBusMaster
                        _moduliConfigurati = False
                    Case ucS401cfgAddress.EnumWizardStatus.ConfigDipSwitch
                        stato = EnumStato.ConfigBusMaster
                        _moduliConfigurati = False
                End Select
            Case EnumStato.ConfigLetture
                ' Returns to the module page only if its step was completed, resetting it to the
                ' DIP-switch sub-step; otherwise it goes back to the bus page.
                If _moduliConfigurati Then
                    Label15.Text = My.Resources.statoConfigurazioneIndirizzi
                    UcS401cfgModuli1.WizardStatus = ucS401cfgAddress.EnumWizardStatus.ConfigDipSwitch
                    stato = EnumStato.ConfigModuliBus
                Else
                    stato = EnumStato.ConfigBusMaster
                End If
            Case EnumStato.ConfigFunzioni
                SetStatoConfigLetture(False)
            Case EnumStato.ConfigScritture
                If _funzioniConfigurate Then
                    SetStatoConfigFunzioni(False)
                Else
                    SetStatoConfigLetture(False)
                End If

            Case EnumStato.ConfigTemperature
                stato = EnumStato.ConfigBusMaster

            Case EnumStato.SensoreGuasto
                stato = EnumStato.ConfigTemperature
                updateTempRis()
            Case EnumStato.ConfigSistema
                ' Picks the most recent optional page that was accepted: writes, then functions,
                ' else readings.
                If _scrittureConfigurate Then
                    SetStatoConfigScritture(False)
                Else
                    If _funzioniConfigurate Then
                        SetStatoConfigFunzioni(False)
                    Else
                        SetStatoConfigLetture(False)
                    End If

                End If
            Case EnumStato.ConfigTotalizzatore
                stato = EnumStato.ConfigFunzionamento
                SetStatoConfigFunzionamento()
            Case EnumStato.ConfigAllarme2
                stato = EnumStato.ConfigAllarme1
            Case EnumStato.ConfigUscita
                stato = EnumStato.ConfigAllarme2
            Case EnumStato.ConfigProtocolloModbusSlave
                stato = EnumStato.ConfigSistema
                setContrasto()
                setAutoscroll()
            Case EnumStato.ConfigCompletata
                stato = EnumStato.ConfigProtocolloModbusSlave
                btnAvanti.Enabled = True
            Case EnumStato.MenuConfigurazione

                ' Leaving the menu drops back to the connection page and shows "not connected" in
                ' the status bar.
                stato = EnumStato.Connessione
                btnAvanti.Enabled = False
                txtStato.Text = My.Resources.StNonConnesso
            Case EnumStato.LeggiConfigurazione
                stato = EnumStato.MenuConfigurazione
                btnAvanti.Enabled = False
                btnIndietro.Enabled = True
            Case EnumStato.ConfigCaricata
                stato = EnumStato.LeggiConfigurazione
                btnAvanti.Enabled = False
                btnIndietro.Enabled = True
            Case EnumStato.RicercaManuale
                Timer2.Stop()
                stato = EnumStato.Connessione
                btnAvanti.Enabled = False
                txtStato.Text = My.Resources.StNonConnesso
            Case EnumStato.TestConfigurazione
                Timer4.Stop()
                stato = EnumStato.MenuConfigurazione
                btnAvanti.Enabled = False
                btnIndietro.Enabled = True
            Case EnumStato.SelezioneFirmware
                stato = EnumStato.Connessione
                btnAvanti.Enabled = False
                txtStato.Text = My.Resources.StNonConnesso
            Case EnumStato.ClonaConfigurazione
                stato = EnumStato.ConfigCaricata
                btnAvanti.Enabled = True
        End Select
        nuovaTab()
    End Sub

    '--- aggiorna la barra di stato in alto ---------------------------------------------------------------------------	

    Private Sub showStato()
        ' Model v2 always uses the StConnesso11 text, whatever ncifre holds; firmwareRevision is
        ' then appended with no separator.
        If (currentModel = EnumS401models.v2) Then
			txtStato.Text = My.Resources.StConnesso11
		Else
			Select Case ncifre
				Case 4
					txtStato.Text = My.Resources.StConnesso4
				Case 6
					txtStato.Text = My.Resources.StConnesso6
				Case Else 'case 8
					txtStato.Text = My.Resources.StConnesso8
			End Select
		End If

		txtStato.Text = txtStato.Text + String.Format("{0}", firmwareRevision)		
	End Sub

    '--- aggiorny la barra di stato in alto (end) ---------------------------------------------------------------------

    Private Function addDP(ByVal v As Double, ByVal dp As Integer) As Double
        ' Shifts the decimal point left by dp digits: 1234 with dp 2 gives 12.34; remDP does the
        ' reverse, in floating point.
        Return (v / (10 ^ dp))
    End Function
    Private Function remDP(ByVal v As Double, ByVal dp As Integer) As Double
        Return (v * (10 ^ dp))
    End Function

    Private Sub SetStatoConfigAllarme1()
        ' Index 0 of the alarm combo disables all four alarm 1 groups; any other index enables
        ' them.
        If cmbAllarmeOn1.SelectedIndex = 0 Then
            gboxAl1_1.Enabled = False
            gboxAl1_2.Enabled = False
            gboxAl1_3.Enabled = False
            gboxAl1_4.Enabled = False
        Else
            gboxAl1_1.Enabled = True
            gboxAl1_2.Enabled = True
            gboxAl1_3.Enabled = True
            gboxAl1_4.Enabled = True
        End If

    End Sub

    Private Sub SetStatoConfigAllarme2()
        ' Same rule for alarm 2: index 0 disables its four groups.
        If cmbAllarme2on.SelectedIndex = 0 Then
            gboxAl2_1.Enabled = False
            gboxAl2_2.Enabled = False
            gboxAl2_3.Enabled = False
            gBoxAl2_4.Enabled = False
        Else
            gboxAl2_1.Enabled = True
            gboxAl2_2.Enabled = True
            gboxAl2_3.Enabled = True
            gBoxAl2_4.Enabled = True
        End If
    End Sub

    Private Sub SetStatoConfigUscita()
        ' Index 0 disables the output groups. Output type 3 keeps only the first group enabled.
        If cmbUscitaOn.SelectedIndex = 0 Then
            gboxUscita1.Enabled = False
            gboxUscita2.Enabled = False
            gboxUscita3.Enabled = False
        Else
            gboxUscita1.Enabled = True
            gboxUscita2.Enabled = True
            gboxUscita3.Enabled = True
            If cmbUscitaTipo.SelectedIndex = 3 Then
                gboxUscita2.Enabled = False
                gboxUscita3.Enabled = False
            Else
                gboxUscita2.Enabled = True
                gboxUscita3.Enabled = True
            End If
        End If
        ' Increment 0 and ReadOnly fix both fields, so the range comes only from the output type
        ' chosen below.
        numUscitaMax.Increment = 0
        numUscitaMax.DecimalPlaces = 1
        numUscitaMin.Increment = 0
        numUscitaMin.DecimalPlaces = 1
        numUscitaMax.ReadOnly = True
        numUscitaMin.ReadOnly = True
        ' Limits are set before values so each assigned value lies in range: type 0 is 0–10 V,
        ' type 1 is 4–20 mA, type 2 is 0–20 mA, and any other type is all zeros with no unit.
        If cmbUscitaTipo.SelectedIndex = 0 Then
            txtUscitaMax.Text = "V"
            txtUscitaMin.Text = "V"
            numUscitaMax.Maximum = 10
            numUscitaMax.Minimum = 0
            numUscitaMin.Maximum = 10
            numUscitaMin.Minimum = 0
            numUscitaMax.Value = 10
            numUscitaMin.Value = 0
        ElseIf cmbUscitaTipo.SelectedIndex = 1 Then
            txtUscitaMax.Text = "mA"
            txtUscitaMin.Text = "mA"
            numUscitaMax.Maximum = 20
            numUscitaMax.Minimum = 4
            numUscitaMin.Maximum = 20
            numUscitaMin.Minimum = 4
            numUscitaMax.Value = 20
            numUscitaMin.Value = 4
        ElseIf cmbUscitaTipo.SelectedIndex = 2 Then
            txtUscitaMax.Text = "mA"
            txtUscitaMin.Text = "mA"
            numUscitaMax.Maximum = 20
            numUscitaMax.Minimum = 0
            numUscitaMin.Maximum = 20
            numUscitaMin.Minimum = 0
            numUscitaMax.Value = 20
            numUscitaMin.Value = 0
        Else
            txtUscitaMax.Text = ""
            txtUscitaMin.Text = ""
            numUscitaMax.Maximum = 0
            numUscitaMax.Minimum = 0
            numUscitaMin.Maximum = 0
            numUscitaMin.Minimum = 0
            numUscitaMax.Value = 0
            numUscitaMin.Value = 0
        End If
    End Sub

    Private Function exampleDP(ByVal v As Integer) As String
        Dim k As Double
        ' k is never assigned, so the result is zero with v decimals. v = 2 gives "0.00", and v ≤
        ' 0 gives "0".
        Dim s As String = "{0:0"
        If (v > 0) Then
            s = s & "."
            For i As Integer = 1 To v
                s = s & "0"
            Next
            s = s & "}"
        Else
            s = s & "}"
        End If

        Return String.Format(s, k)
    End Function

    ''' <summary>
    ''' Same construction as exampleDP: k stays zero, so the result has only the requested number of
    ''' zero decimals.
    ''' </summary>
    Private Function exampleDP_HI_E(ByVal v As Integer) As String
        Dim k As Double
        Dim s As String = "{0:0"
        If (v > 0) Then
            s = s & "."
            For i As Integer = 1 To v
                s = s & "0"
            Next
            s = s & "}"
        Else
            s = s & "}"
        End If

        Return String.Format(s, k)
    End Function

    Private Function exampleTotDP(ByVal v As Integer) As String
        Dim s As String = ""
        Dim c As Integer

        ' Model v2 samples 7 digits whatever ncifre holds.
        If (currentModel = EnumS401models.v2) Then
            c = 7
        Else
            c = ncifre
        End If

        ' This builds a sample of c digits with the point after digit c − v. For example, c = 4
        ' and v = 1 gives "123.4", and model v2 (c = 7) with v = 2 gives "12345.67". When v ≥ c the
        ' point is never placed.
        For i As Integer = 1 To c
            If v > 0 Then
                If Not i = c - v Then
                    ' {0:d1} writes i as one digit, which holds because c is at most 8.
                    s = s & String.Format("{0:d1}", i)
                Else
                    s = s & String.Format("{0:d1}", i) & "."
                End If
            Else
                s = s & String.Format("{0:d1}", i)
            End If
        Next
        Return s
    End Function

    '--- visualizza la pagina "stato" ---------------------------------------------------------------------------------
    Private Sub nuovaTab()

        'visualizza la nuova pagina
        ' Focus leaves the page first: Mono fails removing the page that holds the focused button.
        TabControl1.Focus()
        ' Assumes exactly one page is shown; it is replaced by tabs(stato), so stato must be a
        ' valid index into tabs. The caption is cleared so the tab header stays blank.
        TabControl1.TabPages.RemoveAt(0)
        TabControl1.TabPages.Add(tabs(stato))
        TabControl1.TabPages(0).Text = ""

    End Sub
    '--- visualizza la pagina "stato" (end) ---------------------------------------------------------------------------

    '--- Ricerca offline ----------------------------------------------------------------------------------------------
    Private Function ricercaOffline() As Boolean
        ' Ports are sorted and then reversed, so the order is descending text order: COM3 is tried
        ' before COM10. Each port is probed at 38400 baud, parity index 0, address 1, and the
        ' first one that answers is selected. With no ports, or no answer, the status reads "not
        ' connected" and False is returned.
        Dim coms() As String = mCom.Get_Serial()
        Array.Sort(coms)
        Array.Reverse(coms)

        If coms.Length > 0 Then
            cmbModbusCom.Items.Clear()
            cmbModbusCom.Items.AddRange(coms)
            cmbModbusCom.SelectedIndex = 0

            For i As Integer = 0 To coms.Length - 1
                If checkConnected(coms(i), 38400, 0, 1) Then
                    cmbModbusCom.SelectedIndex = i
                    cmbModbusParity.SelectedIndex = 0
                    numModbusAddr.Value = 1
                    cmbModbusBaud.SelectedIndex = 2 '38400, the rate that answered
                    showStato()
                    Return True
                End If
            Next
        End If
		txtStato.Text = My.Resources.StNonConnesso

		Return False
    End Function

	'--- Ricerca offline (end) ----------------------------------------------------------------------------------------

	Private Sub btnRicercaAut_Click(sender As Object, e As EventArgs) Handles btnRicercaAut.Click
		' Shows the automatic search page with both navigation buttons disabled, sets the starting
		' address, baud index and parity, and counts the attempts before starting Timer3.
		Dim s As String
		Dim x As String
		Dim y As String
		Dim ntotal As Integer
		Dim i As Integer

		setOffline(False)

		stato = EnumStato.RicercaAutomatica
		nuovaTab()
		setOffline(False)

		btnIndietro.Enabled = False
		btnAvanti.Enabled = False

		pBarRicercaAut.Value = 0

		ricautAddr = 1
		ricautBaud = 6          '9600
		ricautParity = 0        'none

		' Same descending port order as ricercaOffline.
		ricautComs = mCom.Get_Serial()
		Array.Sort(ricautComs)
		Array.Reverse(ricautComs)

		If ricautComs.Length > 0 Then
			ricautIndCom = 0

			ra_index = 0
			ra_newAddr = False

			ntotal = 0
			For i = 0 To ra_values.Length - 1
				s = ra_values(i)
				' The two Substring calls drop the first two comma fields, so "6,0,1-15" leaves
				' "1-15"; x = 1 and y = 15 add 15 attempts.
				s = s.Substring(s.IndexOf(",") + 1)
				s = s.Substring(s.IndexOf(",") + 1)

				x = s.Substring(0, s.IndexOf("-"))
				y = s.Substring(s.IndexOf("-") + 1)

				ntotal = ntotal + CInt(y) - CInt(x) + 1
			Next

			' With the four entries (60 attempts) and 3 ports, ra_total is 180; ra_tent counts
			' from 1.
			ra_total = ricautComs.Length * ntotal
			ra_tent = 1

			Timer3.Start()
		Else
			' With no serial port found, the wizard returns to the connection page and both
			' navigation buttons stay disabled.
			stato = EnumStato.Connessione
			nuovaTab()

			btnIndietro.Enabled = False
			btnAvanti.Enabled = False
		End If
	End Sub

	'--- Ricerca automatica (end) -------------------------------------------------------------------------------------
End Class
