Partial Class Procedura_guidata
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinguaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControllaAggiornamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New WindowsApplication1.DratefenTabControl()
        Me.TabPage1 = New WindowsApplication1.DratefenTabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TabPage2 = New WindowsApplication1.DratefenTabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnRicercaMan = New System.Windows.Forms.Button()
        Me.btnRicercaAut = New System.Windows.Forms.Button()
        Me.btnOffline = New System.Windows.Forms.Button()
        Me.TabPage3 = New WindowsApplication1.DratefenTabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbModbusCom = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbModbusBaud = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbModbusParity = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.numModbusAddr = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TabPage4 = New WindowsApplication1.DratefenTabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pBarRicercaAut = New System.Windows.Forms.ProgressBar()
        Me.btnStopRicAut = New System.Windows.Forms.Button()
        Me.TabPage5 = New WindowsApplication1.DratefenTabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnNuovaCfg = New System.Windows.Forms.Button()
        Me.btnModCfg = New System.Windows.Forms.Button()
        Me.btnTestCfg = New System.Windows.Forms.Button()
        Me.TabPage6 = New WindowsApplication1.DratefenTabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbModBusMasterBaud = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbModBusMasterParity = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.numModBusMasterTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.numModBusMasterDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TabPage7 = New WindowsApplication1.DratefenTabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.listaModuli = New WindowsApplication1.ucListaModuli()
        Me.UcS401cfgMasterBus1 = New WindowsApplication1.ucS401cfgMasterBus()
        Me.TabPage8 = New WindowsApplication1.DratefenTabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.UcS401cfgModuli1 = New WindowsApplication1.ucS401cfgAddress()
        Me.TabPage9 = New WindowsApplication1.DratefenTabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.UcS401RWBus1 = New WindowsApplication1.ucS401RWBus()
        Me.UcS401letture1 = New WindowsApplication1.ucS401letture()
        Me.btnLetturaElimina = New System.Windows.Forms.Button()
        Me.TabPage10 = New WindowsApplication1.DratefenTabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.UcS401funzioni1 = New WindowsApplication1.ucS401funzioni()
        Me.btnFunzioneAggiungi = New System.Windows.Forms.Button()
        Me.btnFunzioneElimina = New System.Windows.Forms.Button()
        Me.TabPage11 = New WindowsApplication1.DratefenTabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.UcS401RWBus2 = New WindowsApplication1.ucS401RWBus()
        Me.UcS401scritture1 = New WindowsApplication1.ucS401scritture()
        Me.btnScritturaElimina = New System.Windows.Forms.Button()
        Me.TabPage12 = New WindowsApplication1.DratefenTabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Filter_level = New WindowsApplication1.DratefenTrackBar()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Anteprima_contrasto = New System.Windows.Forms.TextBox()
        Me.cmbVisAutoscrollOnOff = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.numVisAutoscroll = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmbVisNumMisure = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmbVisLingua = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.numPassword = New System.Windows.Forms.NumericUpDown()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TabPage13 = New WindowsApplication1.DratefenTabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbModBusSlaveOnOff = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.gboxModbus = New WindowsApplication1.DratefenGroupBox()
        Me.numModBusSlaveAddr = New System.Windows.Forms.NumericUpDown()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cmbModBusSlaveBaud = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cmbModBusSlaveParity = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.numModBusSlaveDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TabPage14 = New WindowsApplication1.DratefenTabPage()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnSaveCfgFile = New System.Windows.Forms.Button()
        Me.Btn_InviaCfg = New System.Windows.Forms.Button()
        Me.btnTornaMenuCfg = New System.Windows.Forms.Button()
        Me.pBar1 = New System.Windows.Forms.ProgressBar()
        Me.TabPage15 = New WindowsApplication1.DratefenTabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnLoadFile = New System.Windows.Forms.Button()
        Me.btnLoadS311A = New System.Windows.Forms.Button()
        Me.pBar2 = New System.Windows.Forms.ProgressBar()
        Me.TabPage16 = New WindowsApplication1.DratefenTabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnChangeCfg = New System.Windows.Forms.Button()
        Me.btnSendS311A = New System.Windows.Forms.Button()
        Me.btnSaveCfgFile2 = New System.Windows.Forms.Button()
        Me.btnSendMultipleS311A = New System.Windows.Forms.Button()
        Me.pBar3 = New System.Windows.Forms.ProgressBar()
        Me.TabPage17 = New WindowsApplication1.DratefenTabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.pboxMisuraIstantanea = New System.Windows.Forms.PictureBox()
        Me.txtMisuraIstantanea = New System.Windows.Forms.TextBox()
        Me.rtxtIst = New System.Windows.Forms.Label()
        Me.pBoxMisuraTot = New System.Windows.Forms.PictureBox()
        Me.txtMisuraTot = New System.Windows.Forms.TextBox()
        Me.rtxtTot = New System.Windows.Forms.Label()
        Me.txtEng1 = New System.Windows.Forms.TextBox()
        Me.txtEng2 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pnlAllarme1 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pnlAllarme2 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.pnlMin = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.pnlMax = New System.Windows.Forms.Panel()
        Me.pbarUscita = New System.Windows.Forms.ProgressBar()
        Me.gBoxUscita = New WindowsApplication1.DratefenGroupBox()
        Me.txtUscitaValore = New System.Windows.Forms.TextBox()
        Me.txtUscitaUnitaMisura = New System.Windows.Forms.RichTextBox()
        Me.btnSetTot = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.pBarReading = New System.Windows.Forms.ProgressBar()
        Me.TabPage18 = New WindowsApplication1.DratefenTabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.numAddrSendMult = New System.Windows.Forms.NumericUpDown()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.pBarMult = New System.Windows.Forms.ProgressBar()
        Me.TabPage19 = New WindowsApplication1.DratefenTabPage()
        Me.cmbOffline = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TabPage20 = New WindowsApplication1.DratefenTabPage()
        Me.cmbTempUnit = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.cmbTempRis = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Anteprima_gradi = New System.Windows.Forms.TextBox()
        Me.TabPage21 = New WindowsApplication1.DratefenTabPage()
        Me.cmbTempGuasto = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TabPage22 = New WindowsApplication1.DratefenTabPage()
        Me.cmbFunz = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cmbResetTot = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.cmbVisAcc = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TabPage23 = New WindowsApplication1.DratefenTabPage()
        Me.DP_T = New System.Windows.Forms.NumericUpDown()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtTotPreview = New System.Windows.Forms.TextBox()
        Me.numTotDivisore = New System.Windows.Forms.NumericUpDown()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.cmbTotUnit = New System.Windows.Forms.ComboBox()
        Me.TabPage24 = New WindowsApplication1.DratefenTabPage()
        Me.cmbAllarmeOn1 = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.gboxAl1_1 = New WindowsApplication1.DratefenGroupBox()
        Me.cmbAllarme1Action = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.gboxAl1_2 = New WindowsApplication1.DratefenGroupBox()
        Me.numAllarme1Soglia = New System.Windows.Forms.NumericUpDown()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.gboxAl1_3 = New WindowsApplication1.DratefenGroupBox()
        Me.numAllarme1isteresi = New System.Windows.Forms.NumericUpDown()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.gboxAl1_4 = New WindowsApplication1.DratefenGroupBox()
        Me.TabPage25 = New WindowsApplication1.DratefenTabPage()
        Me.cmbAllarme2on = New System.Windows.Forms.ComboBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.gboxAl2_1 = New WindowsApplication1.DratefenGroupBox()
        Me.cmbAllarme2action = New System.Windows.Forms.ComboBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.gboxAl2_2 = New WindowsApplication1.DratefenGroupBox()
        Me.numAllarme2Soglia = New System.Windows.Forms.NumericUpDown()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.gboxAl2_3 = New WindowsApplication1.DratefenGroupBox()
        Me.numAllarme2isteresi = New System.Windows.Forms.NumericUpDown()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.gBoxAl2_4 = New WindowsApplication1.DratefenGroupBox()
        Me.TabPage26 = New WindowsApplication1.DratefenTabPage()
        Me.cmbUscitaOn = New System.Windows.Forms.ComboBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.gboxUscita1 = New WindowsApplication1.DratefenGroupBox()
        Me.cmbUscitaTipo = New System.Windows.Forms.ComboBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.gboxUscita2 = New WindowsApplication1.DratefenGroupBox()
        Me.numUscitaMin = New System.Windows.Forms.NumericUpDown()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtUscitaMin = New System.Windows.Forms.TextBox()
        Me.numUscitaMax = New System.Windows.Forms.NumericUpDown()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtUscitaMax = New System.Windows.Forms.TextBox()
        Me.gboxUscita3 = New WindowsApplication1.DratefenGroupBox()
        Me.numLO_T = New System.Windows.Forms.NumericUpDown()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.numHI_T = New System.Windows.Forms.NumericUpDown()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtStato = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnIndietro = New System.Windows.Forms.Button()
        Me.btnAvanti = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        'MenuStrip1
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        'FileToolStripMenuItem
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "File"
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EsciToolStripMenuItem, Me.LinguaToolStripMenuItem, Me.ControllaAggiornamentoToolStripMenuItem})
        'EsciToolStripMenuItem
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.Text = "Exit"
        'LinguaToolStripMenuItem
        Me.LinguaToolStripMenuItem.Name = "LinguaToolStripMenuItem"
        Me.LinguaToolStripMenuItem.Text = "Language"
        'ControllaAggiornamentoToolStripMenuItem
        Me.ControllaAggiornamentoToolStripMenuItem.Name = "ControllaAggiornamentoToolStripMenuItem"
        Me.ControllaAggiornamentoToolStripMenuItem.Text = "Check for updates"
        'HelpToolStripMenuItem
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "?"
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InformazioniToolStripMenuItem})
        'InformazioniToolStripMenuItem
        Me.InformazioniToolStripMenuItem.Name = "InformazioniToolStripMenuItem"
        Me.InformazioniToolStripMenuItem.Text = "Help"
        'ToolStripMenuItem1
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Menu"
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6})
        'ToolStripMenuItem2
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Exit"
        'ToolStripMenuItem3
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "Language"
        'ToolStripMenuItem4
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = "Working folder"
        'ToolStripMenuItem5
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Text = "Help"
        'ToolStripMenuItem6
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "Check for updates"
        'txtStato
        Me.txtStato.Location = New System.Drawing.Point(8, 30)
        Me.txtStato.Name = "txtStato"
        Me.txtStato.Size = New System.Drawing.Size(984, 24)
        Me.txtStato.ReadOnly = True
        'TabControl1
        Me.TabControl1.Location = New System.Drawing.Point(8, 60)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(984, 580)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4, Me.TabPage5, Me.TabPage6, Me.TabPage7, Me.TabPage8, Me.TabPage9, Me.TabPage10, Me.TabPage11, Me.TabPage12, Me.TabPage13, Me.TabPage14, Me.TabPage15, Me.TabPage16, Me.TabPage17, Me.TabPage18, Me.TabPage19, Me.TabPage20, Me.TabPage21, Me.TabPage22, Me.TabPage23, Me.TabPage24, Me.TabPage25, Me.TabPage26})
        'Button2
        Me.Button2.Location = New System.Drawing.Point(8, 650)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 40)
        Me.Button2.Text = "Home"
        'btnHelp
        Me.btnHelp.Location = New System.Drawing.Point(116, 650)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(100, 40)
        Me.btnHelp.Text = "Help"
        'btnIndietro
        Me.btnIndietro.Location = New System.Drawing.Point(780, 650)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(100, 40)
        Me.btnIndietro.Text = "Back"
        'btnAvanti
        Me.btnAvanti.Location = New System.Drawing.Point(892, 650)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(100, 40)
        Me.btnAvanti.Text = "Next"
        'Timer2
        Me.Timer2.Interval = 1000
        'Timer3
        Me.Timer3.Interval = 20
        'Timer4
        Me.Timer4.Interval = 1000
        'ImageList1
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        'TabPage1 (WelcomeScreen)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "WelcomeScreen"
        'Label1
        Me.Label1.Location = New System.Drawing.Point(40, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(800, 24)
        Me.Label1.Text = "Welcome to EASY S401, the configuration wizard of the S401 Modbus display."
        'Label2
        Me.Label2.Location = New System.Drawing.Point(40, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(800, 24)
        Me.Label2.Text = "Connect the S401 to a serial port of this computer, then press Next."
        'Label45
        Me.Label45.Location = New System.Drawing.Point(40, 140)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(300, 24)
        Me.Label45.Text = "VER"
        'TabPage2 (Connessione)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Connessione"
        'Label3
        Me.Label3.Location = New System.Drawing.Point(40, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(600, 24)
        Me.Label3.Text = "Choose how to find the S401."
        'btnRicercaMan
        Me.btnRicercaMan.Location = New System.Drawing.Point(40, 80)
        Me.btnRicercaMan.Name = "btnRicercaMan"
        Me.btnRicercaMan.Size = New System.Drawing.Size(200, 40)
        Me.btnRicercaMan.Text = "Manual search"
        'btnRicercaAut
        Me.btnRicercaAut.Location = New System.Drawing.Point(40, 140)
        Me.btnRicercaAut.Name = "btnRicercaAut"
        Me.btnRicercaAut.Size = New System.Drawing.Size(200, 40)
        Me.btnRicercaAut.Text = "Automatic search"
        'btnOffline
        Me.btnOffline.Location = New System.Drawing.Point(40, 200)
        Me.btnOffline.Name = "btnOffline"
        Me.btnOffline.Size = New System.Drawing.Size(200, 40)
        Me.btnOffline.Text = "Work offline"
        'TabPage3 (RicercaManuale)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "RicercaManuale"
        'Label4
        Me.Label4.Location = New System.Drawing.Point(40, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(700, 24)
        Me.Label4.Text = "Choose the port and the serial settings of the S401, then press Next."
        Me.Label24.Location = New System.Drawing.Point(20, 83)
        Me.Label24.Size = New System.Drawing.Size(190, 20)
        Me.Label24.Text = "Serial port"
        'cmbModbusCom
        Me.cmbModbusCom.Location = New System.Drawing.Point(220, 80)
        Me.cmbModbusCom.Name = "cmbModbusCom"
        Me.cmbModbusCom.Size = New System.Drawing.Size(180, 24)
        Me.cmbModbusCom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModbusCom.Items.AddRange(New Object() {})
        Me.Label25.Location = New System.Drawing.Point(20, 123)
        Me.Label25.Size = New System.Drawing.Size(190, 20)
        Me.Label25.Text = "Baud rate"
        'cmbModbusBaud
        Me.cmbModbusBaud.Location = New System.Drawing.Point(220, 120)
        Me.cmbModbusBaud.Name = "cmbModbusBaud"
        Me.cmbModbusBaud.Size = New System.Drawing.Size(180, 24)
        Me.cmbModbusBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModbusBaud.Items.AddRange(New Object() {"115200 baud", "57600 baud", "38400 baud", "28800 baud", "19200 baud", "14400 baud", "9600 baud", "4800 baud", "2400 baud", "1200 baud"})
        Me.Label26.Location = New System.Drawing.Point(20, 163)
        Me.Label26.Size = New System.Drawing.Size(190, 20)
        Me.Label26.Text = "Parity"
        'cmbModbusParity
        Me.cmbModbusParity.Location = New System.Drawing.Point(220, 160)
        Me.cmbModbusParity.Name = "cmbModbusParity"
        Me.cmbModbusParity.Size = New System.Drawing.Size(180, 24)
        Me.cmbModbusParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModbusParity.Items.AddRange(New Object() {"None", "Even", "Odd"})
        Me.Label27.Location = New System.Drawing.Point(20, 203)
        Me.Label27.Size = New System.Drawing.Size(190, 20)
        Me.Label27.Text = "Modbus address"
        'numModbusAddr
        Me.numModbusAddr.Location = New System.Drawing.Point(220, 200)
        Me.numModbusAddr.Name = "numModbusAddr"
        Me.numModbusAddr.Size = New System.Drawing.Size(120, 24)
        Me.numModbusAddr.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numModbusAddr.Maximum = New Decimal(New Integer() {253, 0, 0, 0})
        'TabPage4 (RicercaAutomatica)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "RicercaAutomatica"
        'Label5
        Me.Label5.Location = New System.Drawing.Point(40, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(700, 24)
        Me.Label5.Text = "Searching for the S401 on every serial port..."
        'pBarRicercaAut
        Me.pBarRicercaAut.Location = New System.Drawing.Point(40, 80)
        Me.pBarRicercaAut.Name = "pBarRicercaAut"
        Me.pBarRicercaAut.Size = New System.Drawing.Size(600, 23)
        'btnStopRicAut
        Me.btnStopRicAut.Location = New System.Drawing.Point(40, 130)
        Me.btnStopRicAut.Name = "btnStopRicAut"
        Me.btnStopRicAut.Size = New System.Drawing.Size(200, 40)
        Me.btnStopRicAut.Text = "Stop search"
        'TabPage5 (MenuConfigurazione)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "MenuConfigurazione"
        'Label6
        Me.Label6.Location = New System.Drawing.Point(40, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(600, 24)
        Me.Label6.Text = "Configuration menu"
        'btnNuovaCfg
        Me.btnNuovaCfg.Location = New System.Drawing.Point(40, 80)
        Me.btnNuovaCfg.Name = "btnNuovaCfg"
        Me.btnNuovaCfg.Size = New System.Drawing.Size(200, 40)
        Me.btnNuovaCfg.Text = "New configuration"
        'btnModCfg
        Me.btnModCfg.Location = New System.Drawing.Point(40, 140)
        Me.btnModCfg.Name = "btnModCfg"
        Me.btnModCfg.Size = New System.Drawing.Size(200, 40)
        Me.btnModCfg.Text = "Open configuration"
        'btnTestCfg
        Me.btnTestCfg.Location = New System.Drawing.Point(40, 200)
        Me.btnTestCfg.Name = "btnTestCfg"
        Me.btnTestCfg.Size = New System.Drawing.Size(200, 40)
        Me.btnTestCfg.Text = "Test configuration"
        'TabPage6 (ConfigProtocolloModbusMaster)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "ConfigProtocolloModbusMaster"
        'Label7
        Me.Label7.Location = New System.Drawing.Point(40, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(600, 24)
        Me.Label7.Text = "Modbus master bus of the S401"
        Me.Label28.Location = New System.Drawing.Point(60, 83)
        Me.Label28.Size = New System.Drawing.Size(190, 20)
        Me.Label28.Text = "Master baud rate"
        'cmbModBusMasterBaud
        Me.cmbModBusMasterBaud.Location = New System.Drawing.Point(260, 80)
        Me.cmbModBusMasterBaud.Name = "cmbModBusMasterBaud"
        Me.cmbModBusMasterBaud.Size = New System.Drawing.Size(180, 24)
        Me.cmbModBusMasterBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModBusMasterBaud.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "57600", "115200"})
        Me.Label29.Location = New System.Drawing.Point(60, 123)
        Me.Label29.Size = New System.Drawing.Size(190, 20)
        Me.Label29.Text = "Master parity"
        'cmbModBusMasterParity
        Me.cmbModBusMasterParity.Location = New System.Drawing.Point(260, 120)
        Me.cmbModBusMasterParity.Name = "cmbModBusMasterParity"
        Me.cmbModBusMasterParity.Size = New System.Drawing.Size(180, 24)
        Me.cmbModBusMasterParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModBusMasterParity.Items.AddRange(New Object() {"None", "Even", "Odd"})
        Me.Label30.Location = New System.Drawing.Point(60, 163)
        Me.Label30.Size = New System.Drawing.Size(190, 20)
        Me.Label30.Text = "Master timeout (ms)"
        'numModBusMasterTimeOut
        Me.numModBusMasterTimeOut.Location = New System.Drawing.Point(260, 160)
        Me.numModBusMasterTimeOut.Name = "numModBusMasterTimeOut"
        Me.numModBusMasterTimeOut.Size = New System.Drawing.Size(120, 24)
        Me.numModBusMasterTimeOut.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numModBusMasterTimeOut.Maximum = New Decimal(New Integer() {2550, 0, 0, 0})
        Me.numModBusMasterTimeOut.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Label31.Location = New System.Drawing.Point(60, 203)
        Me.Label31.Size = New System.Drawing.Size(190, 20)
        Me.Label31.Text = "Master delay (ms)"
        'numModBusMasterDelay
        Me.numModBusMasterDelay.Location = New System.Drawing.Point(260, 200)
        Me.numModBusMasterDelay.Name = "numModBusMasterDelay"
        Me.numModBusMasterDelay.Size = New System.Drawing.Size(120, 24)
        Me.numModBusMasterDelay.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numModBusMasterDelay.Maximum = New Decimal(New Integer() {2550, 0, 0, 0})
        Me.numModBusMasterDelay.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        'TabPage7 (ConfigBusMaster)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Text = "ConfigBusMaster"
        'Label8
        Me.Label8.Location = New System.Drawing.Point(20, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(900, 24)
        Me.Label8.Text = "Drag the modules onto the bus (or right-click a module: add module)."
        'listaModuli
        Me.listaModuli.Location = New System.Drawing.Point(20, 40)
        Me.listaModuli.Name = "listaModuli"
        Me.listaModuli.Size = New System.Drawing.Size(230, 480)
        Me.listaModuli.BackColor = System.Drawing.Color.DimGray
        'UcS401cfgMasterBus1
        Me.UcS401cfgMasterBus1.Location = New System.Drawing.Point(270, 40)
        Me.UcS401cfgMasterBus1.Name = "UcS401cfgMasterBus1"
        Me.UcS401cfgMasterBus1.Size = New System.Drawing.Size(690, 200)
        Me.UcS401cfgMasterBus1.AllowDrop = True
        Me.UcS401cfgMasterBus1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        'TabPage8 (ConfigModuliBus)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Text = "ConfigModuliBus"
        'Label15
        Me.Label15.Location = New System.Drawing.Point(20, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(900, 24)
        Me.Label15.Text = "Module addresses"
        'UcS401cfgModuli1
        Me.UcS401cfgModuli1.Location = New System.Drawing.Point(20, 40)
        Me.UcS401cfgModuli1.Name = "UcS401cfgModuli1"
        Me.UcS401cfgModuli1.Size = New System.Drawing.Size(750, 450)
        'TabPage9 (ConfigLetture)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Text = "ConfigLetture"
        'Label9
        Me.Label9.Location = New System.Drawing.Point(20, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(900, 24)
        Me.Label9.Text = "Click a module on the bus to choose its readings."
        'UcS401RWBus1
        Me.UcS401RWBus1.Location = New System.Drawing.Point(20, 30)
        Me.UcS401RWBus1.Name = "UcS401RWBus1"
        Me.UcS401RWBus1.Size = New System.Drawing.Size(778, 163)
        'UcS401letture1
        Me.UcS401letture1.Location = New System.Drawing.Point(20, 200)
        Me.UcS401letture1.Name = "UcS401letture1"
        Me.UcS401letture1.Size = New System.Drawing.Size(706, 320)
        Me.UcS401letture1.AllowDrop = True
        'btnLetturaElimina
        Me.btnLetturaElimina.Location = New System.Drawing.Point(740, 200)
        Me.btnLetturaElimina.Name = "btnLetturaElimina"
        Me.btnLetturaElimina.Size = New System.Drawing.Size(180, 40)
        Me.btnLetturaElimina.Text = "Delete readings"
        'TabPage10 (ConfigFunzioni)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Text = "ConfigFunzioni"
        'Label10
        Me.Label10.Location = New System.Drawing.Point(20, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(900, 24)
        Me.Label10.Text = "Functions over the readings"
        'UcS401funzioni1
        Me.UcS401funzioni1.Location = New System.Drawing.Point(20, 40)
        Me.UcS401funzioni1.Name = "UcS401funzioni1"
        Me.UcS401funzioni1.Size = New System.Drawing.Size(706, 320)
        Me.UcS401funzioni1.AllowDrop = True
        'btnFunzioneAggiungi
        Me.btnFunzioneAggiungi.Location = New System.Drawing.Point(740, 40)
        Me.btnFunzioneAggiungi.Name = "btnFunzioneAggiungi"
        Me.btnFunzioneAggiungi.Size = New System.Drawing.Size(180, 40)
        Me.btnFunzioneAggiungi.Text = "Add function"
        'btnFunzioneElimina
        Me.btnFunzioneElimina.Location = New System.Drawing.Point(740, 100)
        Me.btnFunzioneElimina.Name = "btnFunzioneElimina"
        Me.btnFunzioneElimina.Size = New System.Drawing.Size(180, 40)
        Me.btnFunzioneElimina.Text = "Delete functions"
        'TabPage11 (ConfigScritture)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Text = "ConfigScritture"
        'Label11
        Me.Label11.Location = New System.Drawing.Point(20, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(900, 24)
        Me.Label11.Text = "Click a module on the bus to choose its writes."
        'UcS401RWBus2
        Me.UcS401RWBus2.Location = New System.Drawing.Point(20, 30)
        Me.UcS401RWBus2.Name = "UcS401RWBus2"
        Me.UcS401RWBus2.Size = New System.Drawing.Size(778, 163)
        'UcS401scritture1
        Me.UcS401scritture1.Location = New System.Drawing.Point(20, 200)
        Me.UcS401scritture1.Name = "UcS401scritture1"
        Me.UcS401scritture1.Size = New System.Drawing.Size(706, 320)
        Me.UcS401scritture1.AllowDrop = True
        'btnScritturaElimina
        Me.btnScritturaElimina.Location = New System.Drawing.Point(740, 200)
        Me.btnScritturaElimina.Name = "btnScritturaElimina"
        Me.btnScritturaElimina.Size = New System.Drawing.Size(180, 40)
        Me.btnScritturaElimina.Text = "Delete writes"
        'TabPage12 (ConfigSistema)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Text = "ConfigSistema"
        'Label12
        Me.Label12.Location = New System.Drawing.Point(40, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(600, 24)
        Me.Label12.Text = "System display"
        Me.Label32.Location = New System.Drawing.Point(60, 63)
        Me.Label32.Size = New System.Drawing.Size(190, 20)
        Me.Label32.Text = "Display contrast"
        'Filter_level
        Me.Filter_level.Location = New System.Drawing.Point(260, 60)
        Me.Filter_level.Name = "Filter_level"
        Me.Filter_level.Size = New System.Drawing.Size(200, 45)
        Me.Filter_level.Minimum = 1
        Me.Filter_level.Maximum = 15
        Me.Filter_level.Value = 8
        'Anteprima_contrasto
        Me.Anteprima_contrasto.Location = New System.Drawing.Point(480, 60)
        Me.Anteprima_contrasto.Name = "Anteprima_contrasto"
        Me.Anteprima_contrasto.Size = New System.Drawing.Size(120, 30)
        Me.Anteprima_contrasto.Text = "8.8.8.8"
        Me.Anteprima_contrasto.BackColor = System.Drawing.Color.Black
        Me.Anteprima_contrasto.ReadOnly = True
        Me.Label33.Location = New System.Drawing.Point(60, 123)
        Me.Label33.Size = New System.Drawing.Size(190, 20)
        Me.Label33.Text = "Autoscroll"
        'cmbVisAutoscrollOnOff
        Me.cmbVisAutoscrollOnOff.Location = New System.Drawing.Point(260, 120)
        Me.cmbVisAutoscrollOnOff.Name = "cmbVisAutoscrollOnOff"
        Me.cmbVisAutoscrollOnOff.Size = New System.Drawing.Size(180, 24)
        Me.cmbVisAutoscrollOnOff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisAutoscrollOnOff.Items.AddRange(New Object() {"Off", "On"})
        Me.Label34.Location = New System.Drawing.Point(60, 163)
        Me.Label34.Size = New System.Drawing.Size(190, 20)
        Me.Label34.Text = "Autoscroll time (s)"
        'numVisAutoscroll
        Me.numVisAutoscroll.Location = New System.Drawing.Point(260, 160)
        Me.numVisAutoscroll.Name = "numVisAutoscroll"
        Me.numVisAutoscroll.Size = New System.Drawing.Size(120, 24)
        Me.numVisAutoscroll.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numVisAutoscroll.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.Label35.Location = New System.Drawing.Point(60, 203)
        Me.Label35.Size = New System.Drawing.Size(190, 20)
        Me.Label35.Text = "Measures shown"
        'cmbVisNumMisure
        Me.cmbVisNumMisure.Location = New System.Drawing.Point(260, 200)
        Me.cmbVisNumMisure.Name = "cmbVisNumMisure"
        Me.cmbVisNumMisure.Size = New System.Drawing.Size(180, 24)
        Me.cmbVisNumMisure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisNumMisure.Items.AddRange(New Object() {"1", "2", "3"})
        Me.Label36.Location = New System.Drawing.Point(60, 243)
        Me.Label36.Size = New System.Drawing.Size(190, 20)
        Me.Label36.Text = "Display language"
        'cmbVisLingua
        Me.cmbVisLingua.Location = New System.Drawing.Point(260, 240)
        Me.cmbVisLingua.Name = "cmbVisLingua"
        Me.cmbVisLingua.Size = New System.Drawing.Size(180, 24)
        Me.cmbVisLingua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisLingua.Items.AddRange(New Object() {"Italiano", "English"})
        Me.Label37.Location = New System.Drawing.Point(60, 283)
        Me.Label37.Size = New System.Drawing.Size(190, 20)
        Me.Label37.Text = "Menu password"
        'numPassword
        Me.numPassword.Location = New System.Drawing.Point(260, 280)
        Me.numPassword.Name = "numPassword"
        Me.numPassword.Size = New System.Drawing.Size(120, 24)
        Me.numPassword.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numPassword.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        'TabPage13 (ConfigProtocolloModbusSlave)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Text = "ConfigProtocolloModbusSlave"
        'Label13
        Me.Label13.Location = New System.Drawing.Point(40, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(600, 24)
        Me.Label13.Text = "Modbus slave port of the S401"
        Me.Label38.Location = New System.Drawing.Point(60, 63)
        Me.Label38.Size = New System.Drawing.Size(190, 20)
        Me.Label38.Text = "Modbus slave"
        'cmbModBusSlaveOnOff
        Me.cmbModBusSlaveOnOff.Location = New System.Drawing.Point(260, 60)
        Me.cmbModBusSlaveOnOff.Name = "cmbModBusSlaveOnOff"
        Me.cmbModBusSlaveOnOff.Size = New System.Drawing.Size(180, 24)
        Me.cmbModBusSlaveOnOff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModBusSlaveOnOff.Items.AddRange(New Object() {"Off", "On"})
        'gboxModbus
        Me.gboxModbus.Location = New System.Drawing.Point(40, 100)
        Me.gboxModbus.Name = "gboxModbus"
        Me.gboxModbus.Size = New System.Drawing.Size(500, 200)
        Me.gboxModbus.Text = "Slave settings"
        Me.Label39.Location = New System.Drawing.Point(20, 33)
        Me.Label39.Size = New System.Drawing.Size(190, 20)
        Me.Label39.Text = "Address"
        'numModBusSlaveAddr
        Me.numModBusSlaveAddr.Location = New System.Drawing.Point(220, 30)
        Me.numModBusSlaveAddr.Name = "numModBusSlaveAddr"
        Me.numModBusSlaveAddr.Size = New System.Drawing.Size(120, 24)
        Me.numModBusSlaveAddr.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numModBusSlaveAddr.Maximum = New Decimal(New Integer() {253, 0, 0, 0})
        Me.Label40.Location = New System.Drawing.Point(20, 73)
        Me.Label40.Size = New System.Drawing.Size(190, 20)
        Me.Label40.Text = "Baud rate"
        'cmbModBusSlaveBaud
        Me.cmbModBusSlaveBaud.Location = New System.Drawing.Point(220, 70)
        Me.cmbModBusSlaveBaud.Name = "cmbModBusSlaveBaud"
        Me.cmbModBusSlaveBaud.Size = New System.Drawing.Size(180, 24)
        Me.cmbModBusSlaveBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModBusSlaveBaud.Items.AddRange(New Object() {"115200 baud", "57600 baud", "38400 baud", "28800 baud", "19200 baud", "14400 baud", "9600 baud", "4800 baud", "2400 baud", "1200 baud"})
        Me.Label41.Location = New System.Drawing.Point(20, 113)
        Me.Label41.Size = New System.Drawing.Size(190, 20)
        Me.Label41.Text = "Parity"
        'cmbModBusSlaveParity
        Me.cmbModBusSlaveParity.Location = New System.Drawing.Point(220, 110)
        Me.cmbModBusSlaveParity.Name = "cmbModBusSlaveParity"
        Me.cmbModBusSlaveParity.Size = New System.Drawing.Size(180, 24)
        Me.cmbModBusSlaveParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModBusSlaveParity.Items.AddRange(New Object() {"None", "Even", "Odd"})
        Me.Label42.Location = New System.Drawing.Point(20, 153)
        Me.Label42.Size = New System.Drawing.Size(190, 20)
        Me.Label42.Text = "Answer delay (ms)"
        'numModBusSlaveDelay
        Me.numModBusSlaveDelay.Location = New System.Drawing.Point(220, 150)
        Me.numModBusSlaveDelay.Name = "numModBusSlaveDelay"
        Me.numModBusSlaveDelay.Size = New System.Drawing.Size(120, 24)
        Me.numModBusSlaveDelay.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numModBusSlaveDelay.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        'TabPage14 (ConfigCompletata)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Text = "ConfigCompletata"
        'Label14
        Me.Label14.Location = New System.Drawing.Point(40, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(600, 24)
        Me.Label14.Text = "The configuration is complete."
        'btnSaveCfgFile
        Me.btnSaveCfgFile.Location = New System.Drawing.Point(40, 70)
        Me.btnSaveCfgFile.Name = "btnSaveCfgFile"
        Me.btnSaveCfgFile.Size = New System.Drawing.Size(200, 40)
        Me.btnSaveCfgFile.Text = "Save to file"
        'Btn_InviaCfg
        Me.Btn_InviaCfg.Location = New System.Drawing.Point(40, 130)
        Me.Btn_InviaCfg.Name = "Btn_InviaCfg"
        Me.Btn_InviaCfg.Size = New System.Drawing.Size(200, 40)
        Me.Btn_InviaCfg.Text = "Send to the S401"
        'btnTornaMenuCfg
        Me.btnTornaMenuCfg.Location = New System.Drawing.Point(40, 190)
        Me.btnTornaMenuCfg.Name = "btnTornaMenuCfg"
        Me.btnTornaMenuCfg.Size = New System.Drawing.Size(200, 40)
        Me.btnTornaMenuCfg.Text = "Configuration menu"
        'pBar1
        Me.pBar1.Location = New System.Drawing.Point(40, 250)
        Me.pBar1.Name = "pBar1"
        Me.pBar1.Size = New System.Drawing.Size(600, 23)
        Me.pBar1.Visible = False
        'TabPage15 (LeggiConfigurazione)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Text = "LeggiConfigurazione"
        'Label16
        Me.Label16.Location = New System.Drawing.Point(40, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(600, 24)
        Me.Label16.Text = "Open a configuration"
        'btnLoadFile
        Me.btnLoadFile.Location = New System.Drawing.Point(40, 70)
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.Size = New System.Drawing.Size(200, 40)
        Me.btnLoadFile.Text = "Load from file"
        'btnLoadS311A
        Me.btnLoadS311A.Location = New System.Drawing.Point(40, 130)
        Me.btnLoadS311A.Name = "btnLoadS311A"
        Me.btnLoadS311A.Size = New System.Drawing.Size(200, 40)
        Me.btnLoadS311A.Text = "Read from the S401"
        'pBar2
        Me.pBar2.Location = New System.Drawing.Point(40, 190)
        Me.pBar2.Name = "pBar2"
        Me.pBar2.Size = New System.Drawing.Size(600, 23)
        Me.pBar2.Visible = False
        'TabPage16 (ConfigCaricata)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Text = "ConfigCaricata"
        'Label17
        Me.Label17.Location = New System.Drawing.Point(40, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(600, 24)
        Me.Label17.Text = "Configuration loaded"
        'btnChangeCfg
        Me.btnChangeCfg.Location = New System.Drawing.Point(40, 70)
        Me.btnChangeCfg.Name = "btnChangeCfg"
        Me.btnChangeCfg.Size = New System.Drawing.Size(200, 40)
        Me.btnChangeCfg.Text = "Change configuration"
        'btnSendS311A
        Me.btnSendS311A.Location = New System.Drawing.Point(40, 130)
        Me.btnSendS311A.Name = "btnSendS311A"
        Me.btnSendS311A.Size = New System.Drawing.Size(200, 40)
        Me.btnSendS311A.Text = "Send to the S401"
        'btnSaveCfgFile2
        Me.btnSaveCfgFile2.Location = New System.Drawing.Point(40, 190)
        Me.btnSaveCfgFile2.Name = "btnSaveCfgFile2"
        Me.btnSaveCfgFile2.Size = New System.Drawing.Size(200, 40)
        Me.btnSaveCfgFile2.Text = "Save to file"
        'btnSendMultipleS311A
        Me.btnSendMultipleS311A.Location = New System.Drawing.Point(40, 250)
        Me.btnSendMultipleS311A.Name = "btnSendMultipleS311A"
        Me.btnSendMultipleS311A.Size = New System.Drawing.Size(200, 40)
        Me.btnSendMultipleS311A.Text = "Send to several S401"
        'pBar3
        Me.pBar3.Location = New System.Drawing.Point(40, 310)
        Me.pBar3.Name = "pBar3"
        Me.pBar3.Size = New System.Drawing.Size(600, 23)
        Me.pBar3.Visible = False
        'TabPage17 (TestConfigurazione)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Text = "TestConfigurazione"
        'Label18
        Me.Label18.Location = New System.Drawing.Point(20, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(600, 24)
        Me.Label18.Text = "Test: values read from the S401"
        'pboxMisuraIstantanea
        Me.pboxMisuraIstantanea.Location = New System.Drawing.Point(20, 50)
        Me.pboxMisuraIstantanea.Name = "pboxMisuraIstantanea"
        Me.pboxMisuraIstantanea.Size = New System.Drawing.Size(60, 40)
        'txtMisuraIstantanea
        Me.txtMisuraIstantanea.Location = New System.Drawing.Point(90, 50)
        Me.txtMisuraIstantanea.Name = "txtMisuraIstantanea"
        Me.txtMisuraIstantanea.Size = New System.Drawing.Size(200, 30)
        Me.txtMisuraIstantanea.ReadOnly = True
        'rtxtIst
        Me.rtxtIst.Location = New System.Drawing.Point(300, 55)
        Me.rtxtIst.Name = "rtxtIst"
        Me.rtxtIst.Size = New System.Drawing.Size(200, 24)
        Me.rtxtIst.Text = "Instantaneous value"
        'pBoxMisuraTot
        Me.pBoxMisuraTot.Location = New System.Drawing.Point(20, 100)
        Me.pBoxMisuraTot.Name = "pBoxMisuraTot"
        Me.pBoxMisuraTot.Size = New System.Drawing.Size(60, 40)
        'txtMisuraTot
        Me.txtMisuraTot.Location = New System.Drawing.Point(90, 100)
        Me.txtMisuraTot.Name = "txtMisuraTot"
        Me.txtMisuraTot.Size = New System.Drawing.Size(200, 30)
        Me.txtMisuraTot.ReadOnly = True
        'rtxtTot
        Me.rtxtTot.Location = New System.Drawing.Point(300, 105)
        Me.rtxtTot.Name = "rtxtTot"
        Me.rtxtTot.Size = New System.Drawing.Size(200, 24)
        Me.rtxtTot.Text = "Totalizer"
        'txtEng1
        Me.txtEng1.Location = New System.Drawing.Point(90, 150)
        Me.txtEng1.Name = "txtEng1"
        Me.txtEng1.Size = New System.Drawing.Size(200, 24)
        Me.txtEng1.ReadOnly = True
        'txtEng2
        Me.txtEng2.Location = New System.Drawing.Point(300, 150)
        Me.txtEng2.Name = "txtEng2"
        Me.txtEng2.Size = New System.Drawing.Size(200, 24)
        Me.txtEng2.ReadOnly = True
        Me.txtEng2.Visible = False
        'Label19
        Me.Label19.Location = New System.Drawing.Point(20, 190)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 24)
        Me.Label19.Text = "Alarm 1"
        'pnlAllarme1
        Me.pnlAllarme1.Location = New System.Drawing.Point(100, 190)
        Me.pnlAllarme1.Name = "pnlAllarme1"
        Me.pnlAllarme1.Size = New System.Drawing.Size(30, 24)
        'Label20
        Me.Label20.Location = New System.Drawing.Point(150, 190)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 24)
        Me.Label20.Text = "Alarm 2"
        'pnlAllarme2
        Me.pnlAllarme2.Location = New System.Drawing.Point(230, 190)
        Me.pnlAllarme2.Name = "pnlAllarme2"
        Me.pnlAllarme2.Size = New System.Drawing.Size(30, 24)
        'Label21
        Me.Label21.Location = New System.Drawing.Point(280, 190)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 24)
        Me.Label21.Text = "Min"
        'pnlMin
        Me.pnlMin.Location = New System.Drawing.Point(330, 190)
        Me.pnlMin.Name = "pnlMin"
        Me.pnlMin.Size = New System.Drawing.Size(30, 24)
        'Label22
        Me.Label22.Location = New System.Drawing.Point(380, 190)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(50, 24)
        Me.Label22.Text = "Max"
        'pnlMax
        Me.pnlMax.Location = New System.Drawing.Point(430, 190)
        Me.pnlMax.Name = "pnlMax"
        Me.pnlMax.Size = New System.Drawing.Size(30, 24)
        'pbarUscita
        Me.pbarUscita.Location = New System.Drawing.Point(20, 230)
        Me.pbarUscita.Name = "pbarUscita"
        Me.pbarUscita.Size = New System.Drawing.Size(500, 23)
        'gBoxUscita
        Me.gBoxUscita.Location = New System.Drawing.Point(20, 270)
        Me.gBoxUscita.Name = "gBoxUscita"
        Me.gBoxUscita.Size = New System.Drawing.Size(300, 70)
        Me.gBoxUscita.Text = "Analog output"
        'txtUscitaValore
        Me.txtUscitaValore.Location = New System.Drawing.Point(20, 30)
        Me.txtUscitaValore.Name = "txtUscitaValore"
        Me.txtUscitaValore.Size = New System.Drawing.Size(100, 24)
        Me.txtUscitaValore.ReadOnly = True
        'txtUscitaUnitaMisura
        Me.txtUscitaUnitaMisura.Location = New System.Drawing.Point(130, 30)
        Me.txtUscitaUnitaMisura.Name = "txtUscitaUnitaMisura"
        Me.txtUscitaUnitaMisura.Size = New System.Drawing.Size(60, 24)
        Me.txtUscitaUnitaMisura.ReadOnly = True
        'btnSetTot
        Me.btnSetTot.Location = New System.Drawing.Point(560, 50)
        Me.btnSetTot.Name = "btnSetTot"
        Me.btnSetTot.Size = New System.Drawing.Size(200, 40)
        Me.btnSetTot.Text = "Set totalizer"
        'btnReset
        Me.btnReset.Location = New System.Drawing.Point(560, 110)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(200, 40)
        Me.btnReset.Text = "Factory reset"
        'pBarReading
        Me.pBarReading.Location = New System.Drawing.Point(20, 360)
        Me.pBarReading.Name = "pBarReading"
        Me.pBarReading.Size = New System.Drawing.Size(500, 23)
        'TabPage18 (ClonaConfigurazione)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Text = "ClonaConfigurazione"
        'Label23
        Me.Label23.Location = New System.Drawing.Point(40, 20)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(800, 24)
        Me.Label23.Text = "Send the configuration to several S401, one address at a time."
        Me.Label43.Location = New System.Drawing.Point(60, 73)
        Me.Label43.Size = New System.Drawing.Size(190, 20)
        Me.Label43.Text = "Slave address"
        'numAddrSendMult
        Me.numAddrSendMult.Location = New System.Drawing.Point(260, 70)
        Me.numAddrSendMult.Name = "numAddrSendMult"
        Me.numAddrSendMult.Size = New System.Drawing.Size(120, 24)
        Me.numAddrSendMult.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numAddrSendMult.Maximum = New Decimal(New Integer() {253, 0, 0, 0})
        'Button1
        Me.Button1.Location = New System.Drawing.Point(40, 120)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(200, 40)
        Me.Button1.Text = "Send"
        'pBarMult
        Me.pBarMult.Location = New System.Drawing.Point(40, 180)
        Me.pBarMult.Name = "pBarMult"
        Me.pBarMult.Size = New System.Drawing.Size(600, 23)
        Me.pBarMult.Visible = False
        'TabPage19 (SelezioneFirmware)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Text = "SelezioneFirmware"
        Me.Label44.Location = New System.Drawing.Point(60, 63)
        Me.Label44.Size = New System.Drawing.Size(190, 20)
        Me.Label44.Text = "Model"
        'cmbOffline
        Me.cmbOffline.Location = New System.Drawing.Point(260, 60)
        Me.cmbOffline.Name = "cmbOffline"
        Me.cmbOffline.Size = New System.Drawing.Size(180, 24)
        Me.cmbOffline.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOffline.Items.AddRange(New Object() {"S401", "S401 v2", "S401 v3"})
        'TabPage20 (ConfigTemperature)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Text = "ConfigTemperature"
        Me.Label46.Location = New System.Drawing.Point(60, 63)
        Me.Label46.Size = New System.Drawing.Size(190, 20)
        Me.Label46.Text = "Unit"
        'cmbTempUnit
        Me.cmbTempUnit.Location = New System.Drawing.Point(260, 60)
        Me.cmbTempUnit.Name = "cmbTempUnit"
        Me.cmbTempUnit.Size = New System.Drawing.Size(180, 24)
        Me.cmbTempUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTempUnit.Items.AddRange(New Object() {"°C", "°F"})
        Me.Label47.Location = New System.Drawing.Point(60, 103)
        Me.Label47.Size = New System.Drawing.Size(190, 20)
        Me.Label47.Text = "Resolution"
        'cmbTempRis
        Me.cmbTempRis.Location = New System.Drawing.Point(260, 100)
        Me.cmbTempRis.Name = "cmbTempRis"
        Me.cmbTempRis.Size = New System.Drawing.Size(180, 24)
        Me.cmbTempRis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTempRis.Items.AddRange(New Object() {"1°", "0.1°"})
        'Anteprima_gradi
        Me.Anteprima_gradi.Location = New System.Drawing.Point(260, 140)
        Me.Anteprima_gradi.Name = "Anteprima_gradi"
        Me.Anteprima_gradi.Size = New System.Drawing.Size(100, 24)
        Me.Anteprima_gradi.ReadOnly = True
        'TabPage21 (SensoreGuasto)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Text = "SensoreGuasto"
        Me.Label48.Location = New System.Drawing.Point(60, 63)
        Me.Label48.Size = New System.Drawing.Size(190, 20)
        Me.Label48.Text = "Sensor fault"
        'cmbTempGuasto
        Me.cmbTempGuasto.Location = New System.Drawing.Point(260, 60)
        Me.cmbTempGuasto.Name = "cmbTempGuasto"
        Me.cmbTempGuasto.Size = New System.Drawing.Size(180, 24)
        Me.cmbTempGuasto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTempGuasto.Items.AddRange(New Object() {"Low", "High"})
        'TabPage22 (ConfigFunzionamento)
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Text = "ConfigFunzionamento"
        Me.Label49.Location = New System.Drawing.Point(60, 63)
        Me.Label49.Size = New System.Drawing.Size(190, 20)
        Me.Label49.Text = "Operating mode"
        'cmbFunz
        Me.cmbFunz.Location = New System.Drawing.Point(260, 60)
        Me.cmbFunz.Name = "cmbFunz"
        Me.cmbFunz.Size = New System.Drawing.Size(180, 24)
        Me.cmbFunz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunz.Items.AddRange(New Object() {"Totalizer", "Flow rate", "Flow rate and totalizer"})
        Me.Label50.Location = New System.Drawing.Point(60, 103)
        Me.Label50.Size = New System.Drawing.Size(190, 20)
        Me.Label50.Text = "Totalizer reset"
        'cmbResetTot
        Me.cmbResetTot.Location = New System.Drawing.Point(260, 100)
        Me.cmbResetTot.Name = "cmbResetTot"
        Me.cmbResetTot.Size = New System.Drawing.Size(180, 24)
        Me.cmbResetTot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResetTot.Items.AddRange(New Object() {"On", "Off"})
        Me.Label51.Location = New System.Drawing.Point(60, 143)
        Me.Label51.Size = New System.Drawing.Size(190, 20)
        Me.Label51.Text = "Totalizer display"
        'cmbVisAcc
        Me.cmbVisAcc.Location = New System.Drawing.Point(260, 140)
        Me.cmbVisAcc.Name = "cmbVisAcc"
        Me.cmbVisAcc.Size = New System.Drawing.Size(180, 24)
        Me.cmbVisAcc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisAcc.Items.AddRange(New Object() {"Off", "On"})
        'TabPage23 (ConfigTotalizzatore)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Text = "ConfigTotalizzatore"
        Me.Label52.Location = New System.Drawing.Point(60, 63)
        Me.Label52.Size = New System.Drawing.Size(190, 20)
        Me.Label52.Text = "Totalizer decimals"
        'DP_T
        Me.DP_T.Location = New System.Drawing.Point(260, 60)
        Me.DP_T.Name = "DP_T"
        Me.DP_T.Size = New System.Drawing.Size(120, 24)
        Me.DP_T.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DP_T.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        'txtTotPreview
        Me.txtTotPreview.Location = New System.Drawing.Point(400, 60)
        Me.txtTotPreview.Name = "txtTotPreview"
        Me.txtTotPreview.Size = New System.Drawing.Size(120, 24)
        Me.txtTotPreview.ReadOnly = True
        Me.Label53.Location = New System.Drawing.Point(60, 103)
        Me.Label53.Size = New System.Drawing.Size(190, 20)
        Me.Label53.Text = "Totalizer divider"
        'numTotDivisore
        Me.numTotDivisore.Location = New System.Drawing.Point(260, 100)
        Me.numTotDivisore.Name = "numTotDivisore"
        Me.numTotDivisore.Size = New System.Drawing.Size(120, 24)
        Me.numTotDivisore.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTotDivisore.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        'Label70
        Me.Label70.Location = New System.Drawing.Point(40, 140)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(200, 24)
        Me.Label70.Text = "Unit"
        'cmbTotUnit
        Me.cmbTotUnit.Location = New System.Drawing.Point(260, 140)
        Me.cmbTotUnit.Name = "cmbTotUnit"
        Me.cmbTotUnit.Size = New System.Drawing.Size(180, 24)
        'TabPage24 (ConfigAllarme1)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Text = "ConfigAllarme1"
        Me.Label54.Location = New System.Drawing.Point(60, 33)
        Me.Label54.Size = New System.Drawing.Size(190, 20)
        Me.Label54.Text = "Alarm 1"
        'cmbAllarmeOn1
        Me.cmbAllarmeOn1.Location = New System.Drawing.Point(260, 30)
        Me.cmbAllarmeOn1.Name = "cmbAllarmeOn1"
        Me.cmbAllarmeOn1.Size = New System.Drawing.Size(180, 24)
        Me.cmbAllarmeOn1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllarmeOn1.Items.AddRange(New Object() {"Off", "On"})
        'gboxAl1_1
        Me.gboxAl1_1.Location = New System.Drawing.Point(40, 70)
        Me.gboxAl1_1.Name = "gboxAl1_1"
        Me.gboxAl1_1.Size = New System.Drawing.Size(420, 60)
        Me.gboxAl1_1.Text = "Mode"
        Me.Label55.Location = New System.Drawing.Point(8, 28)
        Me.Label55.Size = New System.Drawing.Size(190, 20)
        Me.Label55.Text = "Action"
        'cmbAllarme1Action
        Me.cmbAllarme1Action.Location = New System.Drawing.Point(200, 25)
        Me.cmbAllarme1Action.Name = "cmbAllarme1Action"
        Me.cmbAllarme1Action.Size = New System.Drawing.Size(180, 24)
        Me.cmbAllarme1Action.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllarme1Action.Items.AddRange(New Object() {"Above threshold", "Below threshold"})
        'gboxAl1_2
        Me.gboxAl1_2.Location = New System.Drawing.Point(40, 140)
        Me.gboxAl1_2.Name = "gboxAl1_2"
        Me.gboxAl1_2.Size = New System.Drawing.Size(420, 60)
        Me.gboxAl1_2.Text = "Threshold"
        Me.Label56.Location = New System.Drawing.Point(8, 28)
        Me.Label56.Size = New System.Drawing.Size(190, 20)
        Me.Label56.Text = "Threshold"
        'numAllarme1Soglia
        Me.numAllarme1Soglia.Location = New System.Drawing.Point(200, 25)
        Me.numAllarme1Soglia.Name = "numAllarme1Soglia"
        Me.numAllarme1Soglia.Size = New System.Drawing.Size(120, 24)
        Me.numAllarme1Soglia.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.numAllarme1Soglia.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        'gboxAl1_3
        Me.gboxAl1_3.Location = New System.Drawing.Point(40, 210)
        Me.gboxAl1_3.Name = "gboxAl1_3"
        Me.gboxAl1_3.Size = New System.Drawing.Size(420, 60)
        Me.gboxAl1_3.Text = "Hysteresis"
        Me.Label57.Location = New System.Drawing.Point(8, 28)
        Me.Label57.Size = New System.Drawing.Size(190, 20)
        Me.Label57.Text = "Hysteresis"
        'numAllarme1isteresi
        Me.numAllarme1isteresi.Location = New System.Drawing.Point(200, 25)
        Me.numAllarme1isteresi.Name = "numAllarme1isteresi"
        Me.numAllarme1isteresi.Size = New System.Drawing.Size(120, 24)
        Me.numAllarme1isteresi.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numAllarme1isteresi.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        'gboxAl1_4
        Me.gboxAl1_4.Location = New System.Drawing.Point(40, 280)
        Me.gboxAl1_4.Name = "gboxAl1_4"
        Me.gboxAl1_4.Size = New System.Drawing.Size(420, 60)
        Me.gboxAl1_4.Text = "Relay"
        'TabPage25 (ConfigAllarme2)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Text = "ConfigAllarme2"
        Me.Label58.Location = New System.Drawing.Point(60, 33)
        Me.Label58.Size = New System.Drawing.Size(190, 20)
        Me.Label58.Text = "Alarm 2"
        'cmbAllarme2on
        Me.cmbAllarme2on.Location = New System.Drawing.Point(260, 30)
        Me.cmbAllarme2on.Name = "cmbAllarme2on"
        Me.cmbAllarme2on.Size = New System.Drawing.Size(180, 24)
        Me.cmbAllarme2on.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllarme2on.Items.AddRange(New Object() {"Off", "On"})
        'gboxAl2_1
        Me.gboxAl2_1.Location = New System.Drawing.Point(40, 70)
        Me.gboxAl2_1.Name = "gboxAl2_1"
        Me.gboxAl2_1.Size = New System.Drawing.Size(420, 60)
        Me.gboxAl2_1.Text = "Mode"
        Me.Label59.Location = New System.Drawing.Point(8, 28)
        Me.Label59.Size = New System.Drawing.Size(190, 20)
        Me.Label59.Text = "Action"
        'cmbAllarme2action
        Me.cmbAllarme2action.Location = New System.Drawing.Point(200, 25)
        Me.cmbAllarme2action.Name = "cmbAllarme2action"
        Me.cmbAllarme2action.Size = New System.Drawing.Size(180, 24)
        Me.cmbAllarme2action.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllarme2action.Items.AddRange(New Object() {"Above threshold", "Below threshold"})
        'gboxAl2_2
        Me.gboxAl2_2.Location = New System.Drawing.Point(40, 140)
        Me.gboxAl2_2.Name = "gboxAl2_2"
        Me.gboxAl2_2.Size = New System.Drawing.Size(420, 60)
        Me.gboxAl2_2.Text = "Threshold"
        Me.Label60.Location = New System.Drawing.Point(8, 28)
        Me.Label60.Size = New System.Drawing.Size(190, 20)
        Me.Label60.Text = "Threshold"
        'numAllarme2Soglia
        Me.numAllarme2Soglia.Location = New System.Drawing.Point(200, 25)
        Me.numAllarme2Soglia.Name = "numAllarme2Soglia"
        Me.numAllarme2Soglia.Size = New System.Drawing.Size(120, 24)
        Me.numAllarme2Soglia.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.numAllarme2Soglia.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        'gboxAl2_3
        Me.gboxAl2_3.Location = New System.Drawing.Point(40, 210)
        Me.gboxAl2_3.Name = "gboxAl2_3"
        Me.gboxAl2_3.Size = New System.Drawing.Size(420, 60)
        Me.gboxAl2_3.Text = "Hysteresis"
        Me.Label61.Location = New System.Drawing.Point(8, 28)
        Me.Label61.Size = New System.Drawing.Size(190, 20)
        Me.Label61.Text = "Hysteresis"
        'numAllarme2isteresi
        Me.numAllarme2isteresi.Location = New System.Drawing.Point(200, 25)
        Me.numAllarme2isteresi.Name = "numAllarme2isteresi"
        Me.numAllarme2isteresi.Size = New System.Drawing.Size(120, 24)
        Me.numAllarme2isteresi.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numAllarme2isteresi.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        'gBoxAl2_4
        Me.gBoxAl2_4.Location = New System.Drawing.Point(40, 280)
        Me.gBoxAl2_4.Name = "gBoxAl2_4"
        Me.gBoxAl2_4.Size = New System.Drawing.Size(420, 60)
        Me.gBoxAl2_4.Text = "Relay"
        'TabPage26 (ConfigUscita)
        Me.TabPage26.Name = "TabPage26"
        Me.TabPage26.Text = "ConfigUscita"
        Me.Label62.Location = New System.Drawing.Point(60, 33)
        Me.Label62.Size = New System.Drawing.Size(190, 20)
        Me.Label62.Text = "Analog output"
        'cmbUscitaOn
        Me.cmbUscitaOn.Location = New System.Drawing.Point(260, 30)
        Me.cmbUscitaOn.Name = "cmbUscitaOn"
        Me.cmbUscitaOn.Size = New System.Drawing.Size(180, 24)
        Me.cmbUscitaOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUscitaOn.Items.AddRange(New Object() {"Off", "On"})
        'gboxUscita1
        Me.gboxUscita1.Location = New System.Drawing.Point(40, 70)
        Me.gboxUscita1.Name = "gboxUscita1"
        Me.gboxUscita1.Size = New System.Drawing.Size(460, 60)
        Me.gboxUscita1.Text = "Type"
        Me.Label63.Location = New System.Drawing.Point(8, 28)
        Me.Label63.Size = New System.Drawing.Size(190, 20)
        Me.Label63.Text = "Output type"
        'cmbUscitaTipo
        Me.cmbUscitaTipo.Location = New System.Drawing.Point(200, 25)
        Me.cmbUscitaTipo.Name = "cmbUscitaTipo"
        Me.cmbUscitaTipo.Size = New System.Drawing.Size(180, 24)
        Me.cmbUscitaTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUscitaTipo.Items.AddRange(New Object() {"0-10 V", "4-20 mA", "0-20 mA", "Pulse"})
        'gboxUscita2
        Me.gboxUscita2.Location = New System.Drawing.Point(40, 140)
        Me.gboxUscita2.Name = "gboxUscita2"
        Me.gboxUscita2.Size = New System.Drawing.Size(460, 100)
        Me.gboxUscita2.Text = "Output range"
        Me.Label64.Location = New System.Drawing.Point(8, 28)
        Me.Label64.Size = New System.Drawing.Size(190, 20)
        Me.Label64.Text = "Output low"
        'numUscitaMin
        Me.numUscitaMin.Location = New System.Drawing.Point(200, 25)
        Me.numUscitaMin.Name = "numUscitaMin"
        Me.numUscitaMin.Size = New System.Drawing.Size(100, 24)
        Me.numUscitaMin.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numUscitaMin.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        'txtUscitaMin
        Me.txtUscitaMin.Location = New System.Drawing.Point(310, 25)
        Me.txtUscitaMin.Name = "txtUscitaMin"
        Me.txtUscitaMin.Size = New System.Drawing.Size(50, 24)
        Me.Label65.Location = New System.Drawing.Point(8, 63)
        Me.Label65.Size = New System.Drawing.Size(190, 20)
        Me.Label65.Text = "Output high"
        'numUscitaMax
        Me.numUscitaMax.Location = New System.Drawing.Point(200, 60)
        Me.numUscitaMax.Name = "numUscitaMax"
        Me.numUscitaMax.Size = New System.Drawing.Size(100, 24)
        Me.numUscitaMax.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numUscitaMax.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        'txtUscitaMax
        Me.txtUscitaMax.Location = New System.Drawing.Point(310, 60)
        Me.txtUscitaMax.Name = "txtUscitaMax"
        Me.txtUscitaMax.Size = New System.Drawing.Size(50, 24)
        'gboxUscita3
        Me.gboxUscita3.Location = New System.Drawing.Point(40, 250)
        Me.gboxUscita3.Name = "gboxUscita3"
        Me.gboxUscita3.Size = New System.Drawing.Size(460, 100)
        Me.gboxUscita3.Text = "Measure range"
        Me.Label66.Location = New System.Drawing.Point(8, 28)
        Me.Label66.Size = New System.Drawing.Size(190, 20)
        Me.Label66.Text = "Measure low"
        'numLO_T
        Me.numLO_T.Location = New System.Drawing.Point(200, 25)
        Me.numLO_T.Name = "numLO_T"
        Me.numLO_T.Size = New System.Drawing.Size(120, 24)
        Me.numLO_T.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.numLO_T.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.Label67.Location = New System.Drawing.Point(8, 63)
        Me.Label67.Size = New System.Drawing.Size(190, 20)
        Me.Label67.Text = "Measure high"
        'numHI_T
        Me.numHI_T.Location = New System.Drawing.Point(200, 60)
        Me.numHI_T.Name = "numHI_T"
        Me.numHI_T.Size = New System.Drawing.Size(120, 24)
        Me.numHI_T.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.numHI_T.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.btnRicercaMan)
        Me.TabPage2.Controls.Add(Me.btnRicercaAut)
        Me.TabPage2.Controls.Add(Me.btnOffline)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.cmbModbusCom)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.cmbModbusBaud)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.cmbModbusParity)
        Me.TabPage3.Controls.Add(Me.Label26)
        Me.TabPage3.Controls.Add(Me.numModbusAddr)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.pBarRicercaAut)
        Me.TabPage4.Controls.Add(Me.btnStopRicAut)
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Controls.Add(Me.btnNuovaCfg)
        Me.TabPage5.Controls.Add(Me.btnModCfg)
        Me.TabPage5.Controls.Add(Me.btnTestCfg)
        Me.TabPage6.Controls.Add(Me.Label7)
        Me.TabPage6.Controls.Add(Me.cmbModBusMasterBaud)
        Me.TabPage6.Controls.Add(Me.Label28)
        Me.TabPage6.Controls.Add(Me.cmbModBusMasterParity)
        Me.TabPage6.Controls.Add(Me.Label29)
        Me.TabPage6.Controls.Add(Me.numModBusMasterTimeOut)
        Me.TabPage6.Controls.Add(Me.Label30)
        Me.TabPage6.Controls.Add(Me.numModBusMasterDelay)
        Me.TabPage6.Controls.Add(Me.Label31)
        Me.TabPage7.Controls.Add(Me.Label8)
        Me.TabPage7.Controls.Add(Me.listaModuli)
        Me.TabPage7.Controls.Add(Me.UcS401cfgMasterBus1)
        Me.TabPage8.Controls.Add(Me.Label15)
        Me.TabPage8.Controls.Add(Me.UcS401cfgModuli1)
        Me.TabPage9.Controls.Add(Me.Label9)
        Me.TabPage9.Controls.Add(Me.UcS401RWBus1)
        Me.TabPage9.Controls.Add(Me.UcS401letture1)
        Me.TabPage9.Controls.Add(Me.btnLetturaElimina)
        Me.TabPage10.Controls.Add(Me.Label10)
        Me.TabPage10.Controls.Add(Me.UcS401funzioni1)
        Me.TabPage10.Controls.Add(Me.btnFunzioneAggiungi)
        Me.TabPage10.Controls.Add(Me.btnFunzioneElimina)
        Me.TabPage11.Controls.Add(Me.Label11)
        Me.TabPage11.Controls.Add(Me.UcS401RWBus2)
        Me.TabPage11.Controls.Add(Me.UcS401scritture1)
        Me.TabPage11.Controls.Add(Me.btnScritturaElimina)
        Me.TabPage12.Controls.Add(Me.Label12)
        Me.TabPage12.Controls.Add(Me.Filter_level)
        Me.TabPage12.Controls.Add(Me.Label32)
        Me.TabPage12.Controls.Add(Me.Anteprima_contrasto)
        Me.TabPage12.Controls.Add(Me.cmbVisAutoscrollOnOff)
        Me.TabPage12.Controls.Add(Me.Label33)
        Me.TabPage12.Controls.Add(Me.numVisAutoscroll)
        Me.TabPage12.Controls.Add(Me.Label34)
        Me.TabPage12.Controls.Add(Me.cmbVisNumMisure)
        Me.TabPage12.Controls.Add(Me.Label35)
        Me.TabPage12.Controls.Add(Me.cmbVisLingua)
        Me.TabPage12.Controls.Add(Me.Label36)
        Me.TabPage12.Controls.Add(Me.numPassword)
        Me.TabPage12.Controls.Add(Me.Label37)
        Me.TabPage13.Controls.Add(Me.Label13)
        Me.TabPage13.Controls.Add(Me.cmbModBusSlaveOnOff)
        Me.TabPage13.Controls.Add(Me.Label38)
        Me.TabPage13.Controls.Add(Me.gboxModbus)
        Me.gboxModbus.Controls.Add(Me.numModBusSlaveAddr)
        Me.gboxModbus.Controls.Add(Me.Label39)
        Me.gboxModbus.Controls.Add(Me.cmbModBusSlaveBaud)
        Me.gboxModbus.Controls.Add(Me.Label40)
        Me.gboxModbus.Controls.Add(Me.cmbModBusSlaveParity)
        Me.gboxModbus.Controls.Add(Me.Label41)
        Me.gboxModbus.Controls.Add(Me.numModBusSlaveDelay)
        Me.gboxModbus.Controls.Add(Me.Label42)
        Me.TabPage14.Controls.Add(Me.Label14)
        Me.TabPage14.Controls.Add(Me.btnSaveCfgFile)
        Me.TabPage14.Controls.Add(Me.Btn_InviaCfg)
        Me.TabPage14.Controls.Add(Me.btnTornaMenuCfg)
        Me.TabPage14.Controls.Add(Me.pBar1)
        Me.TabPage15.Controls.Add(Me.Label16)
        Me.TabPage15.Controls.Add(Me.btnLoadFile)
        Me.TabPage15.Controls.Add(Me.btnLoadS311A)
        Me.TabPage15.Controls.Add(Me.pBar2)
        Me.TabPage16.Controls.Add(Me.Label17)
        Me.TabPage16.Controls.Add(Me.btnChangeCfg)
        Me.TabPage16.Controls.Add(Me.btnSendS311A)
        Me.TabPage16.Controls.Add(Me.btnSaveCfgFile2)
        Me.TabPage16.Controls.Add(Me.btnSendMultipleS311A)
        Me.TabPage16.Controls.Add(Me.pBar3)
        Me.TabPage17.Controls.Add(Me.Label18)
        Me.TabPage17.Controls.Add(Me.pboxMisuraIstantanea)
        Me.TabPage17.Controls.Add(Me.txtMisuraIstantanea)
        Me.TabPage17.Controls.Add(Me.rtxtIst)
        Me.TabPage17.Controls.Add(Me.pBoxMisuraTot)
        Me.TabPage17.Controls.Add(Me.txtMisuraTot)
        Me.TabPage17.Controls.Add(Me.rtxtTot)
        Me.TabPage17.Controls.Add(Me.txtEng1)
        Me.TabPage17.Controls.Add(Me.txtEng2)
        Me.TabPage17.Controls.Add(Me.Label19)
        Me.TabPage17.Controls.Add(Me.pnlAllarme1)
        Me.TabPage17.Controls.Add(Me.Label20)
        Me.TabPage17.Controls.Add(Me.pnlAllarme2)
        Me.TabPage17.Controls.Add(Me.Label21)
        Me.TabPage17.Controls.Add(Me.pnlMin)
        Me.TabPage17.Controls.Add(Me.Label22)
        Me.TabPage17.Controls.Add(Me.pnlMax)
        Me.TabPage17.Controls.Add(Me.pbarUscita)
        Me.TabPage17.Controls.Add(Me.gBoxUscita)
        Me.TabPage17.Controls.Add(Me.btnSetTot)
        Me.TabPage17.Controls.Add(Me.btnReset)
        Me.TabPage17.Controls.Add(Me.pBarReading)
        Me.gBoxUscita.Controls.Add(Me.txtUscitaValore)
        Me.gBoxUscita.Controls.Add(Me.txtUscitaUnitaMisura)
        Me.TabPage18.Controls.Add(Me.Label23)
        Me.TabPage18.Controls.Add(Me.numAddrSendMult)
        Me.TabPage18.Controls.Add(Me.Label43)
        Me.TabPage18.Controls.Add(Me.Button1)
        Me.TabPage18.Controls.Add(Me.pBarMult)
        Me.TabPage19.Controls.Add(Me.cmbOffline)
        Me.TabPage19.Controls.Add(Me.Label44)
        Me.TabPage20.Controls.Add(Me.cmbTempUnit)
        Me.TabPage20.Controls.Add(Me.Label46)
        Me.TabPage20.Controls.Add(Me.cmbTempRis)
        Me.TabPage20.Controls.Add(Me.Label47)
        Me.TabPage20.Controls.Add(Me.Anteprima_gradi)
        Me.TabPage21.Controls.Add(Me.cmbTempGuasto)
        Me.TabPage21.Controls.Add(Me.Label48)
        Me.TabPage22.Controls.Add(Me.cmbFunz)
        Me.TabPage22.Controls.Add(Me.Label49)
        Me.TabPage22.Controls.Add(Me.cmbResetTot)
        Me.TabPage22.Controls.Add(Me.Label50)
        Me.TabPage22.Controls.Add(Me.cmbVisAcc)
        Me.TabPage22.Controls.Add(Me.Label51)
        Me.TabPage23.Controls.Add(Me.DP_T)
        Me.TabPage23.Controls.Add(Me.Label52)
        Me.TabPage23.Controls.Add(Me.txtTotPreview)
        Me.TabPage23.Controls.Add(Me.numTotDivisore)
        Me.TabPage23.Controls.Add(Me.Label53)
        Me.TabPage23.Controls.Add(Me.Label70)
        Me.TabPage23.Controls.Add(Me.cmbTotUnit)
        Me.TabPage24.Controls.Add(Me.cmbAllarmeOn1)
        Me.TabPage24.Controls.Add(Me.Label54)
        Me.TabPage24.Controls.Add(Me.gboxAl1_1)
        Me.TabPage24.Controls.Add(Me.gboxAl1_2)
        Me.TabPage24.Controls.Add(Me.gboxAl1_3)
        Me.TabPage24.Controls.Add(Me.gboxAl1_4)
        Me.gboxAl1_1.Controls.Add(Me.cmbAllarme1Action)
        Me.gboxAl1_1.Controls.Add(Me.Label55)
        Me.gboxAl1_2.Controls.Add(Me.numAllarme1Soglia)
        Me.gboxAl1_2.Controls.Add(Me.Label56)
        Me.gboxAl1_3.Controls.Add(Me.numAllarme1isteresi)
        Me.gboxAl1_3.Controls.Add(Me.Label57)
        Me.TabPage25.Controls.Add(Me.cmbAllarme2on)
        Me.TabPage25.Controls.Add(Me.Label58)
        Me.TabPage25.Controls.Add(Me.gboxAl2_1)
        Me.TabPage25.Controls.Add(Me.gboxAl2_2)
        Me.TabPage25.Controls.Add(Me.gboxAl2_3)
        Me.TabPage25.Controls.Add(Me.gBoxAl2_4)
        Me.gboxAl2_1.Controls.Add(Me.cmbAllarme2action)
        Me.gboxAl2_1.Controls.Add(Me.Label59)
        Me.gboxAl2_2.Controls.Add(Me.numAllarme2Soglia)
        Me.gboxAl2_2.Controls.Add(Me.Label60)
        Me.gboxAl2_3.Controls.Add(Me.numAllarme2isteresi)
        Me.gboxAl2_3.Controls.Add(Me.Label61)
        Me.TabPage26.Controls.Add(Me.cmbUscitaOn)
        Me.TabPage26.Controls.Add(Me.Label62)
        Me.TabPage26.Controls.Add(Me.gboxUscita1)
        Me.TabPage26.Controls.Add(Me.gboxUscita2)
        Me.TabPage26.Controls.Add(Me.gboxUscita3)
        Me.gboxUscita1.Controls.Add(Me.cmbUscitaTipo)
        Me.gboxUscita1.Controls.Add(Me.Label63)
        Me.gboxUscita2.Controls.Add(Me.numUscitaMin)
        Me.gboxUscita2.Controls.Add(Me.Label64)
        Me.gboxUscita2.Controls.Add(Me.txtUscitaMin)
        Me.gboxUscita2.Controls.Add(Me.numUscitaMax)
        Me.gboxUscita2.Controls.Add(Me.Label65)
        Me.gboxUscita2.Controls.Add(Me.txtUscitaMax)
        Me.gboxUscita3.Controls.Add(Me.numLO_T)
        Me.gboxUscita3.Controls.Add(Me.Label66)
        Me.gboxUscita3.Controls.Add(Me.numHI_T)
        Me.gboxUscita3.Controls.Add(Me.Label67)
        'Procedura_guidata
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtStato)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnIndietro)
        Me.Controls.Add(Me.btnAvanti)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Procedura_guidata"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EASY S401"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSaveCfgFile2 As System.Windows.Forms.Button
    Friend WithEvents btnSendMultipleS311A As System.Windows.Forms.Button

    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox38 As System.Windows.Forms.RichTextBox
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox39 As System.Windows.Forms.RichTextBox
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox40 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox41 As System.Windows.Forms.RichTextBox
    Friend WithEvents NumericUpDown10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox42 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox43 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox44 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox45 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox17 As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox46 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox18 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox19 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox47 As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox48 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox49 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox20 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox50 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox51 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox52 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox21 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox53 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox54 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox55 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox56 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox57 As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox58 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox23 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox59 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox60 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox61 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox24 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox62 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox63 As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox64 As System.Windows.Forms.RichTextBox
    Friend WithEvents NumericUpDown11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboBox25 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox65 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox66 As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox67 As System.Windows.Forms.RichTextBox
    Friend WithEvents NumericUpDown12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RichTextBox68 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox26 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox69 As System.Windows.Forms.RichTextBox
    Friend WithEvents NumericUpDown13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RichTextBox70 As System.Windows.Forms.RichTextBox
    Friend WithEvents NumericUpDown14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RichTextBox71 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox27 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox72 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox28 As System.Windows.Forms.ComboBox
    Friend WithEvents RichTextBox73 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox74 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox25 As System.Windows.Forms.RichTextBox
    Friend WithEvents cmbModbusCom As System.Windows.Forms.ComboBox
    Friend WithEvents cmbModbusParity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbModbusBaud As System.Windows.Forms.ComboBox
    Friend WithEvents numModbusAddr As System.Windows.Forms.NumericUpDown
    Friend WithEvents pBarRicercaAut As System.Windows.Forms.ProgressBar
    Friend WithEvents btnSendS311A As System.Windows.Forms.Button
    Friend WithEvents btnChangeCfg As System.Windows.Forms.Button
    Friend WithEvents btnLoadS311A As System.Windows.Forms.Button
    Friend WithEvents btnLoadFile As System.Windows.Forms.Button
    Friend WithEvents btnTestCfg As System.Windows.Forms.Button
    Friend WithEvents btnModCfg As System.Windows.Forms.Button
    Friend WithEvents btnNuovaCfg As System.Windows.Forms.Button
    Friend WithEvents btnSaveCfgFile As System.Windows.Forms.Button
    Friend WithEvents Btn_InviaCfg As System.Windows.Forms.Button
    Friend WithEvents cmbModBusSlaveParity As System.Windows.Forms.ComboBox
    Friend WithEvents numModBusSlaveDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbModBusSlaveBaud As System.Windows.Forms.ComboBox
    Friend WithEvents numModBusSlaveAddr As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbModBusSlaveOnOff As System.Windows.Forms.ComboBox
    Friend WithEvents txtUscitaMax As System.Windows.Forms.TextBox
    Friend WithEvents numUscitaMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents numHI_T As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtUscitaMin As System.Windows.Forms.TextBox
    Friend WithEvents numUscitaMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents numLO_T As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbUscitaTipo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUscitaOn As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAllarme2rele As System.Windows.Forms.ComboBox
    Friend WithEvents numAllarme2isteresi As System.Windows.Forms.NumericUpDown
    Friend WithEvents numAllarme2Soglia As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbAllarme2action As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAllarme2on As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAllarme1Rele As System.Windows.Forms.ComboBox
    Friend WithEvents numAllarme1isteresi As System.Windows.Forms.NumericUpDown
    Friend WithEvents numAllarme1Soglia As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbAllarme1Action As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAllarmeOn1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbTotUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtTotPreview As System.Windows.Forms.TextBox
    Friend WithEvents DP_T As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTotMisDP As System.Windows.Forms.TextBox
    Friend WithEvents txtTotMisPreview As System.Windows.Forms.TextBox
    Friend WithEvents cmbResetTot As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFunz As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisNumMisure As System.Windows.Forms.ComboBox
    Friend WithEvents Anteprima_contrasto As System.Windows.Forms.TextBox
    Friend WithEvents cmbTempGuasto As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTempUnit As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTempRis As System.Windows.Forms.ComboBox
    Friend WithEvents Anteprima_gradi As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents txtMisuraIstantanea As System.Windows.Forms.TextBox
    Friend WithEvents pboxMisuraIstantanea As System.Windows.Forms.PictureBox
    Friend WithEvents txtMisuraTot As System.Windows.Forms.TextBox
    Friend WithEvents pBoxMisuraTot As System.Windows.Forms.PictureBox
    Friend WithEvents pbarUscita As System.Windows.Forms.ProgressBar
    Friend WithEvents txtUscitaUnitaMisura As System.Windows.Forms.RichTextBox
    Friend WithEvents txtUscitaValore As System.Windows.Forms.TextBox
    Friend WithEvents btnIndietro As System.Windows.Forms.Button
    Friend WithEvents btnAvanti As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents txtAllarme1isteresi As System.Windows.Forms.TextBox
    Friend WithEvents txtAllarme1Soglia As System.Windows.Forms.TextBox
    Friend WithEvents txtAllarme2isteresi As System.Windows.Forms.TextBox
    Friend WithEvents txtAllarme2soglia As System.Windows.Forms.TextBox
    Friend WithEvents txtHI_T As System.Windows.Forms.TextBox
    Friend WithEvents txtLO_T As System.Windows.Forms.TextBox
    Friend WithEvents numTotDivisore As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbOffline As System.Windows.Forms.ComboBox
    Friend WithEvents pBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents pBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmbVisAcc As System.Windows.Forms.ComboBox
    Friend WithEvents pBar3 As System.Windows.Forms.ProgressBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents pnlAllarme1 As System.Windows.Forms.Panel
    Friend WithEvents pnlMin As System.Windows.Forms.Panel
    Friend WithEvents pnlMax As System.Windows.Forms.Panel
    Friend WithEvents pnlAllarme2 As System.Windows.Forms.Panel
    Friend WithEvents pBarReading As System.Windows.Forms.ProgressBar
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnSetTot As System.Windows.Forms.Button
    Friend WithEvents txtEng2 As System.Windows.Forms.TextBox
    Friend WithEvents txtEng1 As System.Windows.Forms.TextBox
    Friend WithEvents btnStopRicAut As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label55 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents Label63 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents Label70 As Label
    Friend WithEvents Label69 As Label
    Friend WithEvents Label68 As Label
    Friend WithEvents Label67 As Label
    Friend WithEvents Label71 As Label
    Friend WithEvents Label76 As Label
    Friend WithEvents Label75 As Label
    Friend WithEvents Label74 As Label
    Friend WithEvents Label73 As Label
    Friend WithEvents Label72 As Label
    Friend WithEvents Label77 As Label
    Friend WithEvents Label78 As Label
    Friend WithEvents Label80 As Label
    Friend WithEvents Label82 As Label
    Friend WithEvents Label81 As Label
    Friend WithEvents Label79 As Label
    Friend WithEvents Label83 As Label
    Friend WithEvents Label84 As Label
    Friend WithEvents Label89 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label87 As Label
    Friend WithEvents Label86 As Label
    Friend WithEvents Label85 As Label
    Friend WithEvents Label90 As Label
    Friend WithEvents Label91 As Label
    Friend WithEvents Label92 As Label
    Friend WithEvents Label93 As Label
    Friend WithEvents Label94 As Label
    Friend WithEvents Label95 As Label
    Friend WithEvents Label99 As Label
    Friend WithEvents Label98 As Label
    Friend WithEvents Label97 As Label
    Friend WithEvents Label96 As Label
    Friend WithEvents Label101 As Label
    Friend WithEvents Label100 As Label
    Friend WithEvents Label104 As Label
    Friend WithEvents Label102 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents btnOffline As Button
    Friend WithEvents btnRicercaMan As Button
    Friend WithEvents btnRicercaAut As Button
    Friend WithEvents Label109 As Label
    Friend WithEvents Label108 As Label
    Friend WithEvents Label110 As Label
    Friend WithEvents Label107 As Label
    Friend WithEvents Label106 As Label
    Friend WithEvents Label112 As Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents rtxtTot As System.Windows.Forms.Label
    Friend WithEvents rtxtIst As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents numAddrSendMult As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents pBarMult As System.Windows.Forms.ProgressBar
    Friend WithEvents txtStato As System.Windows.Forms.TextBox
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents LinguaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ControllaAggiornamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage13 As WindowsApplication1.DratefenTabPage
    Friend WithEvents TabPage14 As WindowsApplication1.DratefenTabPage
    Friend WithEvents TabPage15 As WindowsApplication1.DratefenTabPage
    Friend WithEvents GroupBox17 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox18 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TabPage16 As WindowsApplication1.DratefenTabPage
    Friend WithEvents GroupBox19 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TabPage17 As WindowsApplication1.DratefenTabPage
    Friend WithEvents TrackBar1 As WindowsApplication1.DratefenTrackBar
    Friend WithEvents TabPage18 As WindowsApplication1.DratefenTabPage
    Friend WithEvents GroupBox20 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox21 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TabPage19 As WindowsApplication1.DratefenTabPage
    Friend WithEvents GroupBox22 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TabPage20 As WindowsApplication1.DratefenTabPage
    Friend WithEvents GroupBox23 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox24 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TrackBar2 As WindowsApplication1.DratefenTrackBar
    Friend WithEvents TabPage21 As WindowsApplication1.DratefenTabPage
    Friend WithEvents GroupBox25 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox26 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TabPage22 As WindowsApplication1.DratefenTabPage
    Friend WithEvents GroupBox27 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox28 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TabPage23 As WindowsApplication1.DratefenTabPage
    Friend WithEvents GroupBox29 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox30 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox31 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox32 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox33 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TabPage33 As WindowsApplication1.DratefenTabPage
    Friend WithEvents TabPage32 As WindowsApplication1.DratefenTabPage
    Friend WithEvents GroupBox45 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TabPage31 As WindowsApplication1.DratefenTabPage
    Friend WithEvents TabPage29 As WindowsApplication1.DratefenTabPage
    Friend WithEvents TabPage28 As WindowsApplication1.DratefenTabPage
    Friend WithEvents TabPage27 As WindowsApplication1.DratefenTabPage
    Friend WithEvents TabPage26 As WindowsApplication1.DratefenTabPage
    Friend WithEvents TabPage25 As WindowsApplication1.DratefenTabPage
    Friend WithEvents gboxModbus As WindowsApplication1.DratefenGroupBox
    Friend WithEvents GroupBox43 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents TabPage24 As DratefenTabPage
    Friend WithEvents gboxUscita3 As DratefenGroupBox
    Friend WithEvents gboxUscita2 As DratefenGroupBox
    Friend WithEvents gboxUscita1 As DratefenGroupBox
    Friend WithEvents GroupBox39 As DratefenGroupBox
    Friend WithEvents TabPage12 As DratefenTabPage
    Friend WithEvents gBoxAl2_4 As DratefenGroupBox
    Friend WithEvents gboxAl2_3 As DratefenGroupBox
    Friend WithEvents gboxAl2_2 As DratefenGroupBox
    Friend WithEvents gboxAl2_1 As DratefenGroupBox
    Friend WithEvents GroupBox38 As DratefenGroupBox
    Friend WithEvents TabPage11 As DratefenTabPage
    Friend WithEvents gboxAl1_4 As DratefenGroupBox
    Friend WithEvents gboxAl1_3 As DratefenGroupBox
    Friend WithEvents gboxAl1_2 As DratefenGroupBox
    Friend WithEvents gboxAl1_1 As DratefenGroupBox
    Friend WithEvents gBoxAl1 As DratefenGroupBox
    Friend WithEvents TabPage10 As DratefenTabPage
    Friend WithEvents GroupBox11 As DratefenGroupBox
    Friend WithEvents GroupBox10 As DratefenGroupBox
    Friend WithEvents TabPage9 As DratefenTabPage
    Friend WithEvents GroupBox9 As DratefenGroupBox
    Friend WithEvents GroupBox8 As DratefenGroupBox
    Friend WithEvents TabPage8 As DratefenTabPage
    Friend WithEvents GroupBox7 As DratefenGroupBox
    Friend WithEvents Contrasto As DratefenGroupBox
    Friend WithEvents Filter_level As DratefenTrackBar
    Friend WithEvents TabPage7 As DratefenTabPage
    Friend WithEvents GroupBox6 As DratefenGroupBox
    Friend WithEvents TabPage6 As DratefenTabPage
    Friend WithEvents GroupBox5 As DratefenGroupBox
    Friend WithEvents GroupBox4 As DratefenGroupBox
    Friend WithEvents TabPage5 As DratefenTabPage
    Friend WithEvents TabPage4 As DratefenTabPage
    Friend WithEvents TabPage3 As DratefenTabPage
    Friend WithEvents TabPage2 As DratefenTabPage
    Friend WithEvents TabPage1 As DratefenTabPage
    Friend WithEvents TabControl1 As DratefenTabControl
    Friend WithEvents gBoxUscita As DratefenGroupBox
    Friend WithEvents GroupBox46 As DratefenGroupBox
    Friend WithEvents GroupBox48 As DratefenGroupBox
    Friend WithEvents TabPage34 As DratefenTabPage
    Friend WithEvents GroupBox49 As DratefenGroupBox
    Friend WithEvents TabPage30 As DratefenTabPage
    Friend WithEvents GroupBox12 As DratefenGroupBox
    Friend WithEvents GroupBox13 As DratefenGroupBox
    Friend WithEvents TabPage35 As DratefenTabPage
    Friend WithEvents TabPage36 As DratefenTabPage
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents cmbTotIncDec As System.Windows.Forms.ComboBox
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents btnTornaMenuCfg As System.Windows.Forms.Button
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents DratefenGroupBox1 As DratefenGroupBox
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents cmbModBusMasterParity As System.Windows.Forms.ComboBox
    Friend WithEvents numModBusMasterDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbModBusMasterBaud As System.Windows.Forms.ComboBox
    Friend WithEvents numModBusMasterTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents cmbVisLingua As System.Windows.Forms.ComboBox
    Friend WithEvents listaModuli As ucListaModuli
    Friend WithEvents UcS401cfgMasterBus1 As ucS401cfgMasterBus
    Friend WithEvents UcS401letture1 As ucS401letture
    Friend WithEvents UcS401funzioni1 As ucS401funzioni
    Friend WithEvents UcS401scritture1 As ucS401scritture
End Class
