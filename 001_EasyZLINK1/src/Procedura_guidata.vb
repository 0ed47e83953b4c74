' Loads and saves the wizard's INI configuration and drives a firmware update of the device over a
' serial port. The configuration covers the physical serial line, the operating mode, the boa and
' radio settings, and numbered digital and analog remote-I/O sections. The update is a chain that
' shares serialCommProc and hexImage: checkFWoBL and retrieveInfo detect whether the bootloader or
' the application answers, and btnSelectFWUpdate_Click loads the hex file. btnSendUpdateFw_Click
' enters the bootloader and starts erasing, Timer6 polls the erase and hands over to doneDelete,
' which starts writing, and Timer1 polls the write and ends in doneUpdate. Timer5 runs alongside
' the serial exchanges so serialCommProc can check response timeouts, and one progress bar is
' split between erase (0–30) and write (30–100).
Imports System.IO

Partial Public Class Procedura_guidata
    Inherits Form

#Region "METODI DI CARICAMENTO E SALVATAGGIO DEL FILE DI CONFIGURAZIONE"
    ''' <summary>
    ''' Reads every setting from INI file f into the form's controls and rebuilds the digitali and
    ''' analogiche arrays; saveCFG writes the same keys, so a key added to one must be added to the
    ''' other. Each value is read with an empty default and assigned straight to its control through
    ''' implicit conversion of the INI text. cmbFunzEnabled stays False for the whole load and
    ''' becomes True only as the last step.
    ''' </summary>
    Private Sub loadCfg(ByRef f As String)
        'carica file CFG
        cmbFunzEnabled = False
        'carica parametri fisico
        decodeCmb(ComboBoxBaudFisico, clsINI.INI_LEGGI(f, sezMain, KeyBaudFisico, ""))
        decodeCmb(ComboBoxParityFisico, clsINI.INI_LEGGI(f, sezMain, KeyParityFisico, ""))
        NumericUpDownBitStopFisico.Value = clsINI.INI_LEGGI(f, sezMain, KeyBitStopFisico, "")

        ' The operating mode is decoded before the other combos and its init routine runs at once:
        ' index 0 runs the bridge setup, any other index the remote setup.
        decodeCmb(cmbFunzionamento, clsINI.INI_LEGGI(f, sezMain, KeyFunzionamento, ""))
        If cmbFunzionamento.SelectedIndex = 0 Then
            cmbFunzInitBridge()
        Else
            cmbFunzInitRemote()
        End If

        decodeCmb(ComboBoxTipoMSSL, clsINI.INI_LEGGI(f, sezMain, KeyTipoMSSL, ""))

        'impostazioni boa
        NumericUpDownQuarantena.Value = clsINI.INI_LEGGI(f, sezMain, KeyNumericUpDownQuarantena, "")
        NumericUpDownTimeoutDiscovery.Value = clsINI.INI_LEGGI(f, sezMain, KeyNumericUpDownTimeoutDiscovery, "")
        'impostazioni radio
        NumericUpDownRetryRadio.Value = clsINI.INI_LEGGI(f, sezMain, KeyRetryRadio, "")
        NumericUpDownRetryPercorso.Value = clsINI.INI_LEGGI(f, sezMain, KeyRetryPercorso, "")
        TrackBarTimeoutRadio.Value = clsINI.INI_LEGGI(f, sezMain, KeyTimeoutRadio, "")
        TrackBarTimeoutBus.Value = clsINI.INI_LEGGI(f, sezMain, KeyTimeoutBus, "")
        decodeCmb(ComboBoxCifraturaRadio, clsINI.INI_LEGGI(f, sezMain, KeyCifraturaRadio, ""))
        NumericUpDownChiaveRete.Value = clsINI.INI_LEGGI(f, sezMain, KeyChiaveRete, "")


        numRemIOdelay.Value = clsINI.INI_LEGGI(f, sezMain, KeyRemIOdelay, "")
        numRemIOntent.Value = clsINI.INI_LEGGI(f, sezMain, KeyRemIOntent, "")
        numRemIOtmo.Value = clsINI.INI_LEGGI(f, sezMain, KeyRemIOtmo, "")
        numDigitali = clsINI.INI_LEGGI(f, sezMain, KeyRemIOndigitali, "")
        ' numDigitali, read from the main section, sets how many numbered sections are read, and 0
        ' reads none. Entry i comes from section sezDigitale followed by i: for i = 3, section
        ' sezDigitale & "3" fills digitali(2). The array therefore needs at least numDigitali
        ' slots, and slots above the count are not cleared.
        For i As Integer = 1 To numDigitali

            ' Each slot gets a fresh clsDigitale before its fields are set, so no field from a
            ' previously loaded file survives in it.
            digitali(i - 1) = New clsDigitale(Nothing, Nothing, Nothing)
            With digitali(i - 1)
                Dim sez As String = String.Format("{0}{1}", sezDigitale, i)
                .tipo = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleTipo, "")
                .srgDispositivo = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleSrgDispositivo, "")
                .srgNome = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleSrgNome, "")
                .srgMBtype = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleSrgMBtype, "")
                .srgMBaddr = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleSrgMBaddr, "")
                .srgMBreg = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleSrgMBreg, "")
                .srgMBbit = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleSrgMBbit, "")
                .dstDispositivo = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleDstDispositivo, "")
                .dstNome = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleDstNome, "")
                .dstMBtype = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleDstMBtype, "")
                .dstMBaddr = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleDstMBaddr, "")
                .dstMBreg = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleDstMBreg, "")
                .dstMBbit = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleDstMBbit, "")
                .invert = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleInvert, "")
                .fault = clsINI.INI_LEGGI(f, sez, KeyRemIOdigitaleFault, "")
            End With
        Next
        numAnalogiche = clsINI.INI_LEGGI(f, sezMain, KeyRemIOnanalogiche, "")
        ' Same scheme as the digital loop: numAnalogiche sections named sezAnalogica plus the
        ' 1-based index fill analogiche from slot 0.
        For i As Integer = 1 To numAnalogiche
            analogiche(i - 1) = New clsAnalogica(Nothing, Nothing, Nothing)
            With analogiche(i - 1)
                Dim sez As String = String.Format("{0}{1}", sezAnalogica, i)
                .tipo = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaTipo, "")
                .srgDispositivo = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaSrgDispositivo, "")
                .srgNome = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaSrgNome, "")
                .srgMBtype = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaSrgMBtype, "")
                .srgMBaddr = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaSrgMBaddr, "")
                .srgMBreg = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaSrgMBreg, "")
                .dstDispositivo = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaDstDispositivo, "")
                .dstNome = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaDstNome, "")
                .dstMBtype = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaDstMBtype, "")
                .dstMBaddr = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaDstMBaddr, "")
                .dstMBreg = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaDstMBreg, "")
                ' scala holds the scaling endpoints by fixed index: 0 input start, 1 input end, 2
                ' output start, 3 output end. saveCFG writes them back with the same indexes.
                .scala(0) = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaScalaInBegin, "")
                .scala(1) = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaScalaInEnd, "")
                .scala(2) = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaScalaOutBegin, "")
                .scala(3) = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaScalaOutEnd, "")

                .fault = clsINI.INI_LEGGI(f, sez, KeyRemIOanalogicaFault, "")
            End With
        Next
        ' Set only after every control and both arrays have been filled.
        cmbFunzEnabled = True
    End Sub

    ''' <summary>
    ''' Mirror of loadCfg: writes the main keys from the controls, then each count followed by its
    ''' numbered sections. Sections numbered above the current count stay in the file untouched, but
    ''' loadCfg ignores them because it reads only up to the stored count.
    ''' </summary>
    Private Sub saveCFG(ByRef f As String)
        clsINI.INI_SCRIVI(f, sezMain, KeyBaudFisico, encodeCmb(ComboBoxBaudFisico))
        clsINI.INI_SCRIVI(f, sezMain, KeyParityFisico, encodeCmb(ComboBoxParityFisico))
        clsINI.INI_SCRIVI(f, sezMain, KeyBitStopFisico, NumericUpDownBitStopFisico.Value)
        clsINI.INI_SCRIVI(f, sezMain, KeyTipoMSSL, encodeCmb(ComboBoxTipoMSSL))
        clsINI.INI_SCRIVI(f, sezMain, KeyFunzionamento, encodeCmb(cmbFunzionamento))

        clsINI.INI_SCRIVI(f, sezMain, KeyNumericUpDownQuarantena, NumericUpDownQuarantena.Value)
        clsINI.INI_SCRIVI(f, sezMain, KeyNumericUpDownTimeoutDiscovery, NumericUpDownTimeoutDiscovery.Value)
        clsINI.INI_SCRIVI(f, sezMain, KeyRetryRadio, NumericUpDownRetryRadio.Value)
        clsINI.INI_SCRIVI(f, sezMain, KeyRetryPercorso, NumericUpDownRetryPercorso.Value)
        clsINI.INI_SCRIVI(f, sezMain, KeyTimeoutRadio, TrackBarTimeoutRadio.Value)
        clsINI.INI_SCRIVI(f, sezMain, KeyCifraturaRadio, encodeCmb(ComboBoxCifraturaRadio))
        clsINI.INI_SCRIVI(f, sezMain, KeyTimeoutBus, TrackBarTimeoutBus.Value)
        clsINI.INI_SCRIVI(f, sezMain, KeyChiaveRete, NumericUpDownChiaveRete.Value)

        clsINI.INI_SCRIVI(f, sezMain, KeyRemIOdelay, numRemIOdelay.Value)
        clsINI.INI_SCRIVI(f, sezMain, KeyRemIOntent, numRemIOntent.Value)
        clsINI.INI_SCRIVI(f, sezMain, KeyRemIOtmo, numRemIOtmo.Value)
        ' The count is written before the sections because loadCfg uses it to decide how many
        ' sections to read.
        clsINI.INI_SCRIVI(f, sezMain, KeyRemIOndigitali, numDigitali)
        For i As Integer = 1 To numDigitali
            With digitali(i - 1)
                Dim sez As String = String.Format("{0}{1}", sezDigitale, i)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleTipo, .tipo)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleSrgDispositivo, .srgDispositivo)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleSrgNome, .srgNome)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleSrgMBtype, .srgMBtype)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleSrgMBaddr, .srgMBaddr)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleSrgMBreg, .srgMBreg)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleSrgMBbit, .srgMBbit)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleDstDispositivo, .dstDispositivo)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleDstNome, .dstNome)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleDstMBtype, .dstMBtype)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleDstMBaddr, .dstMBaddr)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleDstMBreg, .dstMBreg)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleDstMBbit, .dstMBbit)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleInvert, .invert)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOdigitaleFault, .fault)
            End With
        Next
        clsINI.INI_SCRIVI(f, sezMain, KeyRemIOnanalogiche, numAnalogiche)
        For i As Integer = 1 To numAnalogiche
            With analogiche(i - 1)
                Dim sez As String = String.Format("{0}{1}", sezAnalogica, i)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaTipo, .tipo)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaSrgDispositivo, .srgDispositivo)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaSrgNome, .srgNome)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaSrgMBtype, .srgMBtype)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaSrgMBaddr, .srgMBaddr)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaSrgMBreg, .srgMBreg)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaDstDispositivo, .dstDispositivo)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaDstNome, .dstNome)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaDstMBtype, .dstMBtype)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaDstMBaddr, .dstMBaddr)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaDstMBreg, .dstMBreg)
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaScalaInBegin, .scala(0))
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaScalaInEnd, .scala(1))
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaScalaOutBegin, .scala(2))
                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaScalaOutEnd, .scala(3))

                clsINI.INI_SCRIVI(f, sez, KeyRemIOanalogicaFault, .fault)
            End With
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Starts the automatic device search: it resets the search counters (address 1, baud and
    ''' parity index 0), collects the serial ports, sizes the progress range and then starts Timer7.
    ''' With no ports at all it returns to the main menu and shows the not-connected status.
    ''' </summary>
    Private Sub btnUpdateFirmware_Click(sender As Object, e As EventArgs) Handles btnUpdateFirmware.Click
        stato = StatiWizard.RICERCAAUTOMATICA
        nuovaTab()
        setOffline(False)
        btnIndietro.Enabled = False
        btnAvanti.Enabled = False
        pBarRicercaAut.Value = 0
        'inizializza variabili
        ricautAddr = 1
        ricautBaud = 0
        ricautParity = 0
        ricautComs = mCom.Get_Serial
        ' Sorting and then reversing leaves the ports in descending sort order, and the search
        ' starts from index 0.
        Array.Sort(ricautComs)
        Array.Reverse(ricautComs)
        If ricautComs.Length > 0 Then

            ricautIndCom = 0
            ra_index = 0
            ra_newAddr = False

            Dim i As Integer
            Dim numIndirizzi As Integer = 0
            Dim voce As String
            Dim tmin As String
            Dim tmax As String

            ' Each ra_values entry is read as two comma-separated fields followed by a min-max
            ' address range; the two Substring calls drop everything up to the second comma. For
            ' an entry shaped like "a,b,10-20", tmin is "10", tmax is "20" and 11 addresses are
            ' added.
            For i = 0 To ra_values.Length - 1
                voce = ra_values(i)
                voce = voce.Substring(voce.IndexOf(",") + 1)
                voce = voce.Substring(voce.IndexOf(",") + 1)
                tmin = voce.Substring(0, voce.IndexOf("-"))
                tmax = voce.Substring(voce.IndexOf("-") + 1)
                numIndirizzi = numIndirizzi + CInt(tmax) - CInt(tmin) + 1
            Next
            ' The total is ports times addresses: 2 ports and 11 addresses give 22 combinations.
            ra_total = ricautComs.Length * numIndirizzi


            ra_tent = 1
            ' Timer7 is started only after every counter above has been set.
            Timer7.Start()
        Else
            stato = StatiWizard.MAINMENU

            txtStato.Text = My.Resources.StNonConnesso
            nuovaTab()
            btnIndietro.Enabled = True
            btnAvanti.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Opens port p through a new serialCommProc built on hexImage, sends the Modbus enable command
    ''' and waits 5 s before asking whether the bootloader answers. If it answers and retrieveInfo
    ''' gets a reply (0 for bootloader, 1 for application), the wizard switches to the
    ''' firmware-update page and returns -1. Every other outcome returns 0 and leaves the page as it
    ''' was.
    ''' </summary>
    Private Function checkFWoBL(ByVal p As String) As Integer

        ' Timer5 starts before serialCommProc is replaced, which is why Timer5_Tick checks the
        ' processor for Nothing.
        Timer5.Start()

        serialCommProc = New SerialCommandProcessor(hexImage)
        serialCommProc.PortName = p
        serialCommProc.PortOpen()
        serialCommProc.SendModbusEnable()
        System.Threading.Thread.Sleep(5000)
        If serialCommProc.CheckBL Then
            ' The port is closed here because retrieveInfo opens it again itself.
            serialCommProc.portClose()
            Timer5.Stop()

            If retrieveInfo() <> 2 Then '2 è il valore di ritorno di retrieveInfo() in caso di non risposta
                stato = StatiWizard.UPDATEFW
                nuovaTab()

                btnIndietro.Enabled = True
                btnAvanti.Enabled = False
                ButtonHome.Enabled = False
                btnSendUpdateFw.Enabled = False
                ' The firmware code fields stay hidden and sending stays disabled until
                ' btnSelectFWUpdate_Click loads a valid hex file.
                txtFwCode.Visible = False
                lblFwCode.Visible = False

                Return -1
            End If
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Asks the device for its version and waits 1 s for the reply. It returns 0 when the device
    ''' reports 65535 (bootloader), 2 when nothing came back, and 1 for any other reply, which is
    ''' also shown in txtFWVersion. Each branch stops Timer5 and closes the port, so the caller
    ''' always gets the port closed.
    ''' </summary>
    Private Function retrieveInfo() As Integer

        serialCommProc.PortOpen()

        Timer5.Start()
        serialCommProc.GetInfo()
        System.Threading.Thread.Sleep(1000)
        Dim versione As String = serialCommProc.getOutput
        ' AndAlso keeps a non-numeric reply from being compared with 65535, a comparison that
        ' would need the text converted to a number. An empty reply, or Nothing, which VB compares
        ' equal to "", falls through to the next branch.
        If IsNumeric(versione) AndAlso versione = 65535 Then
            'bootloader su ZLINK1
            Timer5.Stop()
            serialCommProc.portClose()

            Return 0
        ElseIf versione = "" Then
            'nessuna risposta dallo ZLINK1
            Timer5.Stop()
            serialCommProc.portClose()

            Return (2)
        Else
            'App Version su ZLINK1
            txtFWVersion.Text = versione
            Timer5.Stop()
            serialCommProc.portClose()

            Return (1)
        End If

    End Function

    ''' <summary>
    ''' Lets the user pick a file named zlink1.hex, starting in the program's folder, and loads it
    ''' into hexImage. On success it shows the image's build number, enables sending and rebuilds
    ''' serialCommProc for the port selected in cmbModbusCom. On a read error fileOk is cleared and
    ''' a message is shown; any other result changes nothing.
    ''' </summary>
    Private Sub btnSelectFWUpdate_Click(sender As Object, e As EventArgs) Handles btnSelectFWUpdate.Click
        openFileDialog1.InitialDirectory = Path.GetDirectoryName(Application.ExecutablePath)
        openFileDialog1.Filter = "Hex files (zlink1.hex)|zlink1.hex"
        openFileDialog1.ShowReadOnly = True
        openFileDialog1.ReadOnlyChecked = True
        openFileDialog1.FilterIndex = 2
        openFileDialog1.RestoreDirectory = True

        If (openFileDialog1.ShowDialog() = DialogResult.OK) Then

            Dim result As HexImage.FileOpenResult = hexImage.OpenHexFile(openFileDialog1)

            barvalue = hexImage.getProgress
            If (result = HexImage.FileOpenResult.ReadSuccess) Then


                fileOk = True
                btnSendUpdateFw.Enabled = True
                txtFwCode.Visible = True
                lblFwCode.Visible = True
                txtFwCode.Text = String.Format("{0}", hexImage.AppFWbuild)
                ' The processor is rebuilt after the load, on hexImage and the port chosen in
                ' cmbModbusCom, for use by btnSendUpdateFw_Click.
                serialCommProc = New SerialCommandProcessor(hexImage)
                serialCommProc.PortName = cmbModbusCom.Items.Item(cmbModbusCom.SelectedIndex)



            ElseIf (result = HexImage.FileOpenResult.ReadError) Then
                fileOk = False
                visualizzaMsg(My.Resources.HexFail)


            End If
        End If

    End Sub

    ''' <summary>
    ''' After confirmation, puts the device into bootloader mode (skipped when updateBLon is set),
    ''' checks that the bootloader answers and starts erasing. Navigation stays disabled for the
    ''' whole update, and each early failure re-enables the buttons before leaving. Timer6 then
    ''' follows the erase, doneDelete starts the write, and Timer1 follows the write until
    ''' doneUpdate.
    ''' </summary>
    Private Sub btnSendUpdateFw_Click(sender As Object, e As EventArgs) Handles btnSendUpdateFw.Click
        If visualizzaConfermaMsg(My.Resources.UpdateWarn) = True Then
            ButtonHome.Enabled = False
            btnAvanti.Enabled = False
            btnIndietro.Enabled = False
            btnSelectFWUpdate.Enabled = False
            btnSendUpdateFw.Enabled = False

            barUpdate.Value = 0

            If updateBLon Then
                'no need to enter BL mode
            Else
                If Not sendModbusToBL(False) Then
                    visualizzaMsg(My.Resources.Errore)
                    ButtonHome.Enabled = True
                    btnAvanti.Enabled = True
                    btnIndietro.Enabled = True
                    btnSelectFWUpdate.Enabled = True
                    btnSendUpdateFw.Enabled = True
                    Exit Sub
                End If
            End If

            System.Threading.Thread.Sleep(2000)
            ' appLength is the denominator Timer1_Tick uses to scale write progress; counter is
            ' its stall counter and must start at 0.
            appLength = hexImage.AppFWendAddr - hexImage.AppFWstartAddr
            counter = 0

            serialCommProc.PortOpen()
            ' Timer6 is started before DeleteAll so it sees the erase from the start, while Timer5
            ' handles response timeouts.
            Timer6.Start()
            Timer5.Start()
            If Not serialCommProc.CheckBL Then
                visualizzaMsg(My.Resources.Errore)
                serialCommProc.CloseSerialPort()
                Timer6.Stop()
                Timer5.Stop()
                ButtonHome.Enabled = True
                btnAvanti.Enabled = True
                btnIndietro.Enabled = True
                btnSelectFWUpdate.Enabled = True
                btnSendUpdateFw.Enabled = True

                Exit Sub
            End If
            System.Threading.Thread.Sleep(1000)


            barUpdate.Visible = True
            stopUpdate.Visible = True
            ' The handler returns right after this call, and Timer6_Tick detects when the erase
            ' has finished.
            serialCommProc.DeleteAll()

        Else


        End If
    End Sub

    ''' <summary>
    ''' Lets serialCommProc check periodically for overdue responses during a serial exchange.
    ''' </summary>
    Private Sub Timer5_Tick(sender As Object, e As EventArgs) Handles Timer5.Tick
        If (serialCommProc IsNot Nothing) Then
            serialCommProc.ResponseTimeoutCheck()
        End If
    End Sub

    ''' <summary>
    ''' Loads the hex file in the worker and only records the outcome in fileOk; the controls are
    ''' updated in RunWorkerCompleted. Pending requests on serialCommProc are finished on success
    ''' and on read error alike.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim result As HexImage.FileOpenResult = hexImage.OpenHexFile(openFileDialog1)

        barvalue = hexImage.getProgress
        If (result = HexImage.FileOpenResult.ReadSuccess) Then
            serialCommProc.FinishPriorPendingRequest()

            fileOk = True

        ElseIf (result = HexImage.FileOpenResult.ReadError) Then
            serialCommProc.FinishPriorPendingRequest()
            fileOk = False

        End If

    End Sub

    ''' <summary>
    ''' Reports the outcome stored by DoWork and enables sending only when the file was read.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If (fileOk) Then
            visualizzaMsg(My.Resources.HexSuccess)
            btnSendUpdateFw.Enabled = True
            txtFwCode.Text = hexImage.AppFWcode.ToString()
        Else
            visualizzaMsg(My.Resources.HexFail)
            btnSendUpdateFw.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Erase phase: maps the page being deleted onto 0–30 of the bar, so with deletingReg at half
    ''' of PageCount the bar shows 15. When all pages are reported deleted, control passes to
    ''' doneDelete.
    ''' </summary>
    Private Sub Timer6_Tick(sender As Object, e As EventArgs) Handles Timer6.Tick
        If serialCommProc.getDeletedAllPages Then
            doneDelete(True)
        Else

            deletingReg = serialCommProc.getdeletingRegister()
            barUpdate.Value = deletingReg * 30 / SerialCommandProcessor.PageCount
        End If

    End Sub

    ''' <summary>
    ''' Ends the erase phase: both timers stop and the port is closed. On success the port is
    ''' reopened and the firmware write starts, with Timer1 polling progress and Timer5 checking
    ''' timeouts. On failure the version box reports missing firmware.
    ''' </summary>
    Private Sub doneDelete(ByVal success As Boolean)
        Timer6.Stop()
        Timer5.Stop()
        serialCommProc.portClose()


        If success Then

            Timer1.Start()

            serialCommProc.PortOpen()
            Timer5.Start()
            serialCommProc.UpdateFirmware()
        Else
            visualizzaMsg(My.Resources.UpdateFail)
            txtFWVersion.Text = My.Resources.FWAssente

        End If
    End Sub

    ''' <summary>
    ''' Write phase: until UpdateAppFW reports completion, the register being written is mapped onto
    ''' 30–100 of the bar. With start 1000 and end 3000 (appLength 2000), thisReg 2000 gives
    ''' 1000*70/2000+30 = 65. A register outside the open start..end range leaves the bar unchanged.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If (serialCommProc.UpdateAppFW) Then
            doneUpdate(True)

        Else
            Dim temp As Integer = barUpdate.Value

            thisReg = serialCommProc.getthisRegister()
            If (thisReg > hexImage.AppFWstartAddr And thisReg < hexImage.AppFWendAddr) Then
                barUpdate.Value = (thisReg - hexImage.AppFWstartAddr) * 70 / appLength + 30
            End If

            ' Stall detection: each tick that leaves the bar where it was adds one to counter, and
            ' any movement resets it. Six unchanged ticks in a row end the update as failed, and
            ' because doneUpdate stops Timer1 this fires once.
            If barUpdate.Value = temp Then
                counter += 1
                If counter = 6 Then
                    doneUpdate(False)
                End If
            Else
                counter = 0
            End If

        End If


    End Sub

    ''' <summary>
    ''' Shared end of the update, whether it succeeded, stalled or was stopped. The timers stop, the
    ''' port is reopened only to send the MCU reset with short waits around it, and then it is
    ''' closed. The bar and stop button are hidden and navigation is restored, with btnAvanti left
    ''' disabled.
    ''' </summary>
    Private Sub doneUpdate(ByVal success As Boolean)
        Timer1.Stop()
        Timer5.Stop()
        serialCommProc.portClose()
        serialCommProc.PortOpen()
        Timer5.Start()
        System.Threading.Thread.Sleep(500)
        serialCommProc.SendResetMCU()


        System.Threading.Thread.Sleep(1000)
        Timer5.Stop()
        serialCommProc.portClose()
        If success Then
            visualizzaMsg(My.Resources.UpdateOk)
        Else
            visualizzaMsg(My.Resources.UpdateFail)

        End If
        barUpdate.Visible = False
        stopUpdate.Visible = False
        btnAvanti.Enabled = False
        btnIndietro.Enabled = True
        ButtonHome.Enabled = True
        btnSelectFWUpdate.Enabled = True
        btnSendUpdateFw.Enabled = True
    End Sub

    ''' <summary>
    ''' Stopping counts as a failed update, so the device still receives the reset.
    ''' </summary>
    Private Sub stopUpdate_Click(sender As Object, e As EventArgs) Handles stopUpdate.Click
        doneUpdate(False)

    End Sub


    ''' <summary>
    ''' Rebuilds the digital list from the first numDigitali entries, adding source and destination
    ''' names in array order.
    ''' </summary>
    Private Sub updateListDigitali()
        UcZLINKlistDigitali.clear()
        For i As Integer = 1 To numDigitali Step 1
            UcZLINKlistDigitali.AddNext(digitali(i - 1).srgNome, digitali(i - 1).dstNome)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the analog list from the first numAnalogiche entries, adding source and destination
    ''' names in array order.
    ''' </summary>
    Private Sub updateListAnalogiche()
        UcZLINKlistAnalogiche.clear()
        For i As Integer = 1 To numAnalogiche Step 1
            UcZLINKlistAnalogiche.AddNext(analogiche(i - 1).srgNome, analogiche(i - 1).dstNome)
        Next

    End Sub

    ''' <summary>
    ''' Shows the switch image as on when ComboBoxTipoMSSL has its first item selected, and off for
    ''' any other index, including -1 when nothing is selected.
    ''' </summary>
    Private Sub updateDip()
        If Me.ComboBoxTipoMSSL.SelectedIndex = 0 Then
            pSwitchC1.BackgroundImage = My.Resources.dip_generic_on
        Else
            pSwitchC1.BackgroundImage = My.Resources.dip_generic_off
        End If
    End Sub

End Class
