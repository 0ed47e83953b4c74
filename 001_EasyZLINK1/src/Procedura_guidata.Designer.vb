<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Procedura_guidata
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents txtStato As TextBox
    Friend WithEvents ButtonHome As Button
    Friend WithEvents btnIndietro As Button
    Friend WithEvents btnAvanti As Button
    'RICERCAMANUALE
    Friend WithEvents cmbModbusCom As ComboBox
    Friend WithEvents cmbModbusBaud As ComboBox
    'MAINMENU
    Friend WithEvents btnRicercaMan As Button
    Friend WithEvents btnStartConfigurazione As Button
    Friend WithEvents btnStartTest As Button
    Friend WithEvents btnUpdateFirmware As Button
    'RICERCAAUTOMATICA
    Friend WithEvents pBarRicercaAut As ProgressBar
    'CONFIGURAZIONE
    Friend WithEvents ComboBoxModel As ComboBox
    Friend WithEvents btnLoadFile As Button
    Friend WithEvents btnLeggiCfg As Button
    'CONFIGFISICO
    Friend WithEvents ComboBoxBaudFisico As ComboBox
    Friend WithEvents ComboBoxParityFisico As ComboBox
    Friend WithEvents NumericUpDownBitStopFisico As NumericUpDown
    'CONFIGMODO
    Friend WithEvents cmbFunzionamento As ComboBox
    Friend WithEvents lblModoFunzionamento As Label
    Friend WithEvents PictureBoxSpiegazione As PictureBox
    'CONFIGMSSL
    Friend WithEvents ComboBoxTipoMSSL As ComboBox
    Friend WithEvents pSwitchC1 As PictureBox
    'CONFIGRETE
    Friend WithEvents NumericUpDownQuarantena As NumericUpDown
    Friend WithEvents NumericUpDownTimeoutDiscovery As NumericUpDown
    Friend WithEvents ComboBoxCifraturaRadio As ComboBox
    Friend WithEvents NumericUpDownChiaveRete As NumericUpDown
    'CONFIGRADIO
    Friend WithEvents NumericUpDownRetryRadio As NumericUpDown
    Friend WithEvents NumericUpDownRetryPercorso As NumericUpDown
    Friend WithEvents TrackBarTimeoutRadio As DratefenTrackBar
    Friend WithEvents TextBoxmsTimeoutRadio As TextBox
    Friend WithEvents TrackBarTimeoutBus As DratefenTrackBar
    Friend WithEvents TextBoxmsTimeoutBus As TextBox
    Friend WithEvents ButtonLoadPuntoPunto As Button
    Friend WithEvents ButtonLoadMeshSimple As Button
    'CONFIGREMIO
    Friend WithEvents numRemIOdelay As NumericUpDown
    Friend WithEvents numRemIOntent As NumericUpDown
    Friend WithEvents numRemIOtmo As NumericUpDown
    'CONFIGDIGITALI, CONFIGANALOGICHE
    Friend WithEvents UcZLINKlistDigitali As ucZLINKlist
    Friend WithEvents btnDigModifica As Button
    Friend WithEvents UcZLINKlistAnalogiche As ucZLINKlist
    Friend WithEvents btnAnaModifica As Button
    'CONFIGFINE
    Friend WithEvents btnSaveCfgFile As Button
    Friend WithEvents btnInviaCfg As Button
    Friend WithEvents pBarInvio As ProgressBar
    'VERIFICA
    Friend WithEvents UcZLINKstatList1 As ucZLINKstatList
    Friend WithEvents txtTestCntFailRead As TextBox
    Friend WithEvents txtTestCntFailWrite As TextBox
    Friend WithEvents btnTestAzzeraCntFailRead As Button
    Friend WithEvents btnTestAzzeraCntFailWrite As Button
    Friend WithEvents pBarReading As ProgressBar
    'UPDATEFW
    Friend WithEvents txtFWVersion As TextBox
    Friend WithEvents btnSelectFWUpdate As Button
    Friend WithEvents lblFwCode As Label
    Friend WithEvents txtFwCode As TextBox
    Friend WithEvents btnSendUpdateFw As Button
    Friend WithEvents barUpdate As ProgressBar
    Friend WithEvents stopUpdate As Button
    Friend WithEvents Button1 As Button

    Friend WithEvents openFileDialog1 As OpenFileDialog
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Timer2 As Timer
    Friend WithEvents Timer4 As Timer
    Friend WithEvents Timer5 As Timer
    Friend WithEvents Timer6 As Timer
    Friend WithEvents Timer7 As Timer
    Friend WithEvents Timer8 As Timer

    'Mette c sulla pagina p alla posizione indicata; con testo <> "" mette anche l'etichetta a sinistra (x - 210)
    Private Function metti(Of T As Control)(c As T, p As Control, x As Integer, y As Integer, w As Integer, h As Integer, Optional testo As String = "") As T
        c.SetBounds(x, y, w, h)
        p.Controls.Add(c)
        If testo <> "" Then
            If TypeOf c Is ButtonBase Or TypeOf c Is Label Then
                c.Text = testo
            Else
                p.Controls.Add(New Label With {.Text = testo, .Bounds = New Rectangle(x - 210, y + 3, 200, 20)})
            End If
        End If
        Return c
    End Function

    Private Function numerico(min As Integer, max As Integer) As NumericUpDown
        Return New NumericUpDown With {.Minimum = min, .Maximum = max}
    End Function

    Private Function lista(ParamArray voci() As String) As ComboBox
        Dim c As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        c.Items.AddRange(voci)
        Return c
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New TabControl()
        Dim pg(StatiWizard.UPDATEFW) As TabPage
        For i As Integer = 0 To pg.Length - 1
            pg(i) = New TabPage(CType(i, StatiWizard).ToString())
            Me.TabControl1.TabPages.Add(pg(i))
        Next
        Me.txtStato = metti(New TextBox With {.ReadOnly = True}, Me, 10, 10, 780, 22)
        Me.TabControl1.SetBounds(10, 40, 780, 500)
        Me.Controls.Add(Me.TabControl1)
        Me.ButtonHome = metti(New Button, Me, 10, 550, 120, 30, "Home")
        Me.btnIndietro = metti(New Button, Me, 540, 550, 120, 30, "< Back")
        Me.btnAvanti = metti(New Button, Me, 670, 550, 120, 30, "Next >")

        Dim p As TabPage = pg(StatiWizard.RICERCAMANUALE)
        metti(New Label, p, 20, 20, 700, 20, "Choose the serial port of the Z-LINK1 and press Next.")
        Me.cmbModbusCom = metti(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}, p, 230, 60, 200, 24, "Serial port")
        Me.cmbModbusBaud = metti(lista("9600"), p, 230, 95, 200, 24, "Baud rate (fixed)")
        Me.cmbModbusBaud.SelectedIndex = 0
        Me.cmbModbusBaud.Enabled = False

        p = pg(StatiWizard.MAINMENU)
        Me.btnRicercaMan = metti(New Button, p, 240, 60, 300, 50, "Connect (manual search)")
        Me.btnStartConfigurazione = metti(New Button, p, 240, 130, 300, 50, "Configuration")
        Me.btnStartTest = metti(New Button, p, 240, 200, 300, 50, "Test")
        Me.btnUpdateFirmware = metti(New Button, p, 240, 270, 300, 50, "Firmware update")

        p = pg(StatiWizard.RICERCAAUTOMATICA)
        metti(New Label, p, 20, 20, 700, 20, "Searching the Z-LINK1 on the serial ports...")
        Me.pBarRicercaAut = metti(New ProgressBar, p, 20, 60, 700, 25)

        p = pg(StatiWizard.CONFIGURAZIONE)
        Me.ComboBoxModel = metti(lista("Z-LINK1 v1", "Z-LINK1 v2"), p, 230, 20, 200, 24, "Model")
        Me.btnLoadFile = metti(New Button, p, 230, 70, 200, 40, "Load from file")
        Me.btnLeggiCfg = metti(New Button, p, 230, 120, 200, 40, "Read from the Z-LINK1")

        p = pg(StatiWizard.CONFIGFISICO)
        metti(New Label, p, 20, 20, 700, 20, "Serial port of the Z-LINK1 towards its Modbus devices")
        Me.ComboBoxBaudFisico = metti(lista("1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "57600", "115200"), p, 230, 60, 200, 24, "Baud rate")
        Me.ComboBoxParityFisico = metti(lista("None", "Even", "Odd"), p, 230, 95, 200, 24, "Parity")
        Me.NumericUpDownBitStopFisico = metti(numerico(1, 2), p, 230, 130, 80, 24, "Stop bits")

        p = pg(StatiWizard.CONFIGMODO)
        Me.cmbFunzionamento = metti(lista("Bridge", "Remote IO"), p, 230, 20, 200, 24, "Operating mode")
        Me.lblModoFunzionamento = metti(New Label, p, 20, 60, 700, 60)
        Me.PictureBoxSpiegazione = metti(New PictureBox With {.SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle}, p, 20, 130, 400, 300)

        p = pg(StatiWizard.CONFIGMSSL)
        Me.ComboBoxTipoMSSL = metti(lista(), p, 230, 20, 200, 24, "Master / slave")
        metti(New Label, p, 20, 60, 700, 20, "Set the DIP switch of the Z-LINK1 as shown:")
        Me.pSwitchC1 = metti(New PictureBox With {.BackgroundImageLayout = ImageLayout.Zoom, .BorderStyle = BorderStyle.FixedSingle}, p, 20, 90, 300, 150)

        p = pg(StatiWizard.CONFIGRETE)
        Me.NumericUpDownQuarantena = metti(numerico(0, 65535), p, 230, 20, 100, 24, "Quarantine")
        Me.NumericUpDownTimeoutDiscovery = metti(numerico(0, 65535), p, 230, 55, 100, 24, "Discovery timeout (ms)")
        Me.ComboBoxCifraturaRadio = metti(lista("Off", "On"), p, 230, 90, 100, 24, "Radio encryption")
        Me.NumericUpDownChiaveRete = metti(numerico(0, 65535), p, 230, 125, 100, 24, "Network key")

        p = pg(StatiWizard.CONFIGRADIO)
        Me.NumericUpDownRetryRadio = metti(numerico(0, 15), p, 230, 20, 80, 24, "Radio retries")
        Me.NumericUpDownRetryPercorso = metti(numerico(0, 15), p, 230, 55, 80, 24, "Path retries")
        Me.TrackBarTimeoutRadio = metti(New DratefenTrackBar With {.Minimum = 1, .Maximum = 64, .Value = 16}, p, 230, 90, 300, 45, "Radio timeout")
        Me.TextBoxmsTimeoutRadio = metti(New TextBox With {.ReadOnly = True, .Text = "500"}, p, 540, 90, 80, 24)
        Me.TrackBarTimeoutBus = metti(New DratefenTrackBar With {.Minimum = 1, .Maximum = 32, .Value = 4}, p, 230, 145, 300, 45, "Bus timeout")
        Me.TextBoxmsTimeoutBus = metti(New TextBox With {.ReadOnly = True, .Text = "125"}, p, 540, 145, 80, 24)
        metti(New Label, p, 630, 93, 40, 20, "ms")
        metti(New Label, p, 630, 148, 40, 20, "ms")
        Me.ButtonLoadPuntoPunto = metti(New Button, p, 20, 210, 200, 40, "Preset: point to point")
        Me.ButtonLoadMeshSimple = metti(New Button, p, 230, 210, 200, 40, "Preset: simple mesh")

        p = pg(StatiWizard.CONFIGREMIO)
        Me.numRemIOdelay = metti(numerico(0, 65535), p, 230, 20, 100, 24, "Remote IO delay (ms)")
        Me.numRemIOntent = metti(numerico(0, 15), p, 230, 55, 100, 24, "Remote IO retries")
        Me.numRemIOtmo = metti(numerico(0, 65535), p, 230, 90, 100, 24, "Remote IO timeout (ms)")

        p = pg(StatiWizard.CONFIGDIGITALI)
        metti(New Label, p, 20, 10, 700, 20, "Digital points")
        Me.UcZLINKlistDigitali = metti(New ucZLINKlist, p, 20, 35, 720, 370)
        Me.btnDigModifica = metti(New Button, p, 20, 415, 200, 35, "Change point...")

        p = pg(StatiWizard.CONFIGANALOGICHE)
        metti(New Label, p, 20, 10, 700, 20, "Analog points")
        Me.UcZLINKlistAnalogiche = metti(New ucZLINKlist With {.Analogiche = True}, p, 20, 35, 720, 370)
        Me.btnAnaModifica = metti(New Button, p, 20, 415, 200, 35, "Change point...")

        p = pg(StatiWizard.CONFIGFINE)
        metti(New Label, p, 20, 20, 700, 20, "The configuration is complete.")
        Me.btnSaveCfgFile = metti(New Button, p, 20, 60, 200, 40, "Save to file")
        Me.btnInviaCfg = metti(New Button, p, 20, 110, 200, 40, "Send to the Z-LINK1")
        Me.pBarInvio = metti(New ProgressBar, p, 230, 120, 500, 20)

        p = pg(StatiWizard.VERIFICA)
        metti(New Label, p, 20, 5, 700, 20, "Press Next to find the Z-LINK1 and follow its points.")
        Me.UcZLINKstatList1 = metti(New ucZLINKstatList, p, 20, 30, 720, 280)
        Me.txtTestCntFailRead = metti(New TextBox With {.ReadOnly = True}, p, 230, 325, 80, 24, "Failed reads")
        Me.btnTestAzzeraCntFailRead = metti(New Button, p, 320, 322, 150, 28, "Clear")
        Me.txtTestCntFailWrite = metti(New TextBox With {.ReadOnly = True}, p, 230, 360, 80, 24, "Failed writes")
        Me.btnTestAzzeraCntFailWrite = metti(New Button, p, 320, 357, 150, 28, "Clear")
        Me.pBarReading = metti(New ProgressBar, p, 20, 400, 720, 20)

        p = pg(StatiWizard.UPDATEFW)
        Me.txtFWVersion = metti(New TextBox With {.ReadOnly = True}, p, 230, 20, 200, 24, "Firmware on the Z-LINK1")
        Me.btnSelectFWUpdate = metti(New Button, p, 20, 60, 200, 35, "Select HEX file...")
        Me.lblFwCode = metti(New Label, p, 20, 108, 200, 20, "Firmware in the file")
        Me.txtFwCode = metti(New TextBox With {.ReadOnly = True}, p, 230, 105, 200, 24)
        Me.btnSendUpdateFw = metti(New Button, p, 20, 145, 200, 35, "Update")
        Me.barUpdate = metti(New ProgressBar, p, 20, 195, 720, 25)
        Me.stopUpdate = metti(New Button, p, 20, 235, 200, 35, "Stop")
        Me.Button1 = metti(New Button, p, 540, 400, 200, 35, "Reset page")

        Me.openFileDialog1 = New OpenFileDialog()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New Timer(Me.components) With {.Interval = 500}
        Me.Timer2 = New Timer(Me.components) With {.Interval = 1000}
        Me.Timer4 = New Timer(Me.components) With {.Interval = 100}
        Me.Timer5 = New Timer(Me.components) With {.Interval = 200}
        Me.Timer6 = New Timer(Me.components) With {.Interval = 500}
        Me.Timer7 = New Timer(Me.components) With {.Interval = 100}
        Me.Timer8 = New Timer(Me.components) With {.Interval = 1000}

        Me.ClientSize = New Size(800, 590)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "EASY Z-LINK1"
    End Sub

End Class
