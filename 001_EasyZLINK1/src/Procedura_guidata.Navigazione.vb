Imports System.IO

Partial Public Class Procedura_guidata
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One serial port and one Modbus client are shared by every exchange. Each exchange opens and
    ''' closes the port itself and sets mRtu as it needs.
    ''' </summary>
    Private mCom As New clsSeriale
    Private mRtu As New clsModbus
    ''' <summary>
    ''' Filled in Load with every page of TabControl1 in designer order and indexed by StatiWizard.
    ''' Only the page for stato is shown.
    ''' </summary>
    Private tabs() As TabPage = {}
    Dim stato As StatiWizard = StatiWizard.MAINMENU
    Public isOffline As Boolean = False

    'configurazione: cmbFunzEnabled è False mentre loadCfg riempie i combo
    Dim cmbFunzEnabled As Boolean = False
    ''' <summary>
    ''' numDigitali and numAnalogiche count the used slots at the start of the fixed arrays, which
    ''' have 20 digital and 50 analog slots.
    ''' </summary>
    Dim numDigitali As Integer = 0
    Dim numAnalogiche As Integer = 0
    Dim digitali(19) As clsDigitale
    Dim analogiche(49) As clsAnalogica
    ''' <summary>
    ''' Catalogs of known modules, read once at load from text files next to the ini file and passed
    ''' to the point dialogs.
    ''' </summary>
    Dim moduliDigitaliSrg As New List(Of clsDigitale)
    Dim moduliDigitaliDst As New List(Of clsDigitale)
    Dim moduliAnalogicaSrg As New List(Of clsAnalogica)
    Dim moduliAnalogicaDst As New List(Of clsAnalogica)

    'aggiornamento firmware
    Dim hexImage As New HexImage
    Dim serialCommProc As SerialCommandProcessor
    Dim updateBLon As Boolean = False
    Dim fileOk As Boolean = False
    Dim barvalue As Integer
    Dim appLength As Integer
    Dim counter As Integer
    Dim deletingReg As Integer
    Dim thisReg As Integer
    ''' <summary>
    ''' The firmware version from register 1. It is set by the last successful checkConnected_C51
    ''' and shown by showStatoConnesso.
    ''' </summary>
    Dim fw As Integer

    'ricerca automatica: una voce "indiceBaud,parità,primo-ultimo indirizzo"; lo Z-LINK1 risponde a 9600 N 8 2, indirizzo 1
    Dim ricautAddr As Integer
    Dim ricautBaud As Integer
    Dim ricautParity As Integer
    Dim ricautComs() As String = {}
    Dim ricautIndCom As Integer
    ''' <summary>
    ''' startRicercaTest reads only the last field of each entry. The range 1-1 counts one address,
    ''' so ra_total equals the number of ports.
    ''' </summary>
    Dim ra_values As String() = {"6,0,1-1"}
    Dim ra_index As Integer = 0
    Dim ra_total As Integer = 0
    Dim ra_tent As Integer = 0
    Dim ra_newAddr As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Procedura_guidata_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Come in WindowsApplication1: le pagine passano in tabs(), indicizzato da StatiWizard.
        ReDim tabs(TabControl1.TabCount - 1)
        For i As Integer = 0 To TabControl1.TabCount - 1
            tabs(i) = TabControl1.TabPages(0)
            TabControl1.TabPages.RemoveAt(0)
        Next
        stato = StatiWizard.MAINMENU
        ' stato is used directly as the array index, so each enum value shows the designer page at
        ' that position.
        TabControl1.TabPages.Add(tabs(stato))
        TabControl1.TabPages(0).Text = ""
        btnIndietro.Enabled = False
        btnAvanti.Enabled = False
        txtStato.Text = My.Resources.StNonConnesso

        caricaModuliDigitaliSrg()
        caricaModuliDigitaliDst()
        caricaModuliAnalogicaSrg()
        caricaModuliAnalogicaDst()
        ' These defaults are set while cmbFunzEnabled is still False, so the mode handler does not
        ' run.
        ComboBoxBaudFisico.SelectedIndex = 3
        ComboBoxParityFisico.SelectedIndex = 0
        ComboBoxCifraturaRadio.SelectedIndex = 0
        cmbFunzionamento.SelectedIndex = 0
        ' ComboBoxTipoMSSL has no items until cmbFunzInitBridge fills it, so its SelectedIndex can
        ' only be set after this call.
        cmbFunzInitBridge()
        ComboBoxTipoMSSL.SelectedIndex = 0
        cmbFunzEnabled = True
        ' The wizard starts offline, so reading the configuration stays disabled until a Z-LINK1
        ' is found.
        setOffline(True)
    End Sub

    ''' <summary>
    ''' Returns True only for OK. The dialog is disposed either way.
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
    ''' A second dialog shows the full exception text when there is one.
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
    ''' Assumes exactly one page is shown. Call it after stato has changed.
    ''' </summary>
    Private Sub nuovaTab()
        TabControl1.TabPages.RemoveAt(0)
        TabControl1.TabPages.Add(tabs(stato))
        TabControl1.TabPages(0).Text = ""
    End Sub

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        Select Case stato
            Case StatiWizard.RICERCAMANUALE
                ' SelectedIndex is checked first, so no probe is made when no port is chosen.
                If cmbModbusCom.SelectedIndex <> -1 AndAlso checkConnected_C51(cmbModbusCom.SelectedItem) Then
                    setOffline(False)
                    stato = StatiWizard.MAINMENU
                    btnAvanti.Enabled = False
                    btnIndietro.Enabled = False
                    visualizzaMsg(My.Resources.ConnessoaZ)
                    showStatoConnesso()
                Else
                    visualizzaMsg(My.Resources.NonConnessoaZ)
                    txtStato.Text = My.Resources.StNonConnesso
                End If
            ' Relies on consecutive enum values. Each press moves one page on, and Avanti is
            ' disabled on reaching CONFIGFINE.
            Case StatiWizard.CONFIGURAZIONE To StatiWizard.CONFIGANALOGICHE
                stato += 1
                btnAvanti.Enabled = (stato <> StatiWizard.CONFIGFINE)
            Case StatiWizard.VERIFICA
                ' The status poll is stopped before the port search reuses the serial port.
                Timer8.Stop()
                startRicercaTest()
        End Select
        ' Runs for every state, so a failed manual search redraws the same page.
        nuovaTab()
    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        Select Case stato
            ' The configuration pages step back one page. The other states listed return to the
            ' main menu.
            Case StatiWizard.CONFIGFISICO To StatiWizard.CONFIGFINE
                stato -= 1
                btnAvanti.Enabled = True
                nuovaTab()
            Case StatiWizard.RICERCAMANUALE, StatiWizard.CONFIGURAZIONE, StatiWizard.VERIFICA, StatiWizard.UPDATEFW
                ButtonHome_Click(sender, e)
        End Select
    End Sub

    Private Sub ButtonHome_Click(sender As Object, e As EventArgs) Handles ButtonHome.Click
        ' All three timers are stopped so that no search or poll keeps running behind the main
        ' menu.
        Timer4.Stop()
        Timer7.Stop()
        Timer8.Stop()
        stato = StatiWizard.MAINMENU
        btnAvanti.Enabled = False
        btnIndietro.Enabled = False
        nuovaTab()
    End Sub

    Private Sub setOffline(b As Boolean)
        isOffline = b
        ' Come in WindowsApplication1: fuori linea non si legge dal dispositivo.
        btnLeggiCfg.Enabled = Not b
    End Sub

    Private Sub showStatoConnesso()
        ' The number shown is the fw read by the last successful probe, or 0 if no probe has
        ' succeeded.
        txtStato.Text = My.Resources.StConnesso + String.Format("{0}", fw)
    End Sub

    Private Sub rcvModbusError(ex As Exception)
        ' The port is closed before the modal dialog opens.
        If mCom.Serial_isOpen() Then mCom.Serial_Close()
        visualizzaMsgErrore(My.Resources.ReadErr, ex)
    End Sub

    ''' <summary>
    ''' For an item "A" at index 2, the result is "A,2".
    ''' </summary>
    Private Function encodeCmb(ByRef c As ComboBox) As String
        ' Come in WindowsApplication1: "testo,indice"; si rilegge solo l'indice.
        Return CStr(c.Items(c.SelectedIndex)) + "," + String.Format("{0}", c.SelectedIndex)
    End Function

    Private Sub decodeCmb(ByRef c As ComboBox, s As String)
        ' Everything after the first comma is taken and converted implicitly to the index. For
        ' "A,2" that gives 2.
        c.SelectedIndex = s.Substring(s.IndexOf(",") + 1)
    End Sub

    ' Identità dello Z-LINK1 (9600 N 8 2, indirizzo 1): registro 0 = deviceID_ZLINK1, registro 1 = versione firmware.
    Public Const deviceID_ZLINK1 As Integer = &H5A31

    ''' <summary>
    ''' This is a quick probe with one retry and 300 ms, and the port is closed before the reply is
    ''' examined. It returns True only for exactly two registers whose first is deviceID_ZLINK1, fw
    ''' changes only in that case, and any exception gives False.
    ''' </summary>
    Private Function checkConnected_C51(com As String) As Boolean
        Try
            If mCom.Serial_isOpen Then
                mCom.Serial_Close()
            End If
            mCom.Serial_Open(com, 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.Two, 500, IO.Ports.Handshake.None)
            mRtu.Modbus_setSerial(mCom)
            mRtu.nRetry = 1
            mRtu.Timeout = 300
            mRtu.Address = 1
            Dim reply() As Integer = mRtu.Read_Holding_Registers(0, 2)
            mCom.Serial_Close()
            If reply.Length = 2 AndAlso reply(0) = deviceID_ZLINK1 Then
                fw = reply(1)
                Return True
            End If
        Catch ex As Exception
            If mCom.Serial_isOpen Then mCom.Serial_Close()
        End Try
        Return False
    End Function

    Private Function checkC51_in_bootloadermode(com As String) As Boolean
        Try
            ' A new processor over hexImage is made for each check, and the port is closed in both
            ' outcomes.
            serialCommProc = New SerialCommandProcessor(hexImage)
            serialCommProc.PortName = com
            serialCommProc.PortOpen()
            Dim bl As Boolean = serialCommProc.CheckBL
            serialCommProc.portClose()
            Return bl
        Catch ex As Exception
            serialCommProc.portClose()
        End Try
        Return False
    End Function

    ' Registro comandi 100 dello Z-LINK1: 7 azzera le letture fallite, 8 le scritture fallite, 9 riavvia nel bootloader.
    Friend Const cmdBootloader As Integer = 9

    ''' <summary>
    ''' Manda allo Z-LINK1 sulla porta di cmbModbusCom il comando che lo riavvia nel bootloader;
    ''' con b True un errore è anche mostrato.
    ''' </summary>
    Private Function sendModbusToBL(b As Boolean) As Boolean
        Try
            apriZLINK1()
            ' Register 100 is the command register, and an empty reply counts as failure. The port
            ' is closed before the reply is checked.
            Dim r() As Byte = mRtu.Write_Single_Register(100, cmdBootloader)
            mCom.Serial_Close()
            If r.Length = 0 Then
                ' With b False the failure is only returned and no dialog is shown.
                If b Then rcvModbusError(Nothing)
                Return False
            End If
            Return True
        Catch ex As Exception
            If mCom.Serial_isOpen Then mCom.Serial_Close()
            If b Then rcvModbusError(ex)
        End Try
        Return False
    End Function

    Private Sub btnLoadFile_Click(sender As Object, e As EventArgs) Handles btnLoadFile.Click
        Try
            Dim [of] As New OpenFileDialog
            [of].CheckFileExists = True
            [of].Multiselect = False
            [of].Title = My.Resources.SelLoadFile
            ' The dialog opens in the folder of the ini file, next to the executable.
            [of].InitialDirectory = Path.GetDirectoryName(inifile)
            [of].Filter = "Z-LINK1 (*.zl1)|*.zl1"
            If [of].ShowDialog = DialogResult.OK Then
                ' After loading, both point lists and updateDip are refreshed from the loaded
                ' data.
                loadCfg([of].FileName)
                updateListDigitali()
                updateListAnalogiche()
                updateDip()
            End If
        Catch ex As Exception
            visualizzaMsgErrore(My.Resources.ErrLoadFile, ex)
        End Try
    End Sub

    Private Sub btnSaveCfgFile_Click(sender As Object, e As EventArgs) Handles btnSaveCfgFile.Click
        Try
            Dim saf As New SaveFileDialog
            saf.Title = My.Resources.SelSaveFile
            saf.InitialDirectory = Path.GetDirectoryName(inifile)
            saf.Filter = "Z-LINK1 (*.zl1)|*.zl1"
            If saf.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Come in WindowsApplication1 il file è riscritto da capo.
                If File.Exists(saf.FileName) Then
                    File.Delete(saf.FileName)
                End If
                saveCFG(saf.FileName)
            End If
        Catch ex As Exception
            visualizzaMsgErrore(My.Resources.ErrSaveFile, ex)
        End Try
    End Sub

    Private Sub ComboBoxTipoMSSL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTipoMSSL.SelectedIndexChanged
        updateDip()
    End Sub

    Private Sub TrackBarTimeoutRadio_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarTimeoutRadio.ValueChanged
        ' Each step is 31.25 ms, so step 16 shows 500. The Double result is turned into text
        ' implicitly.
        TextBoxmsTimeoutRadio.Text = TrackBarTimeoutRadio.Value * 31.25
    End Sub

End Class
