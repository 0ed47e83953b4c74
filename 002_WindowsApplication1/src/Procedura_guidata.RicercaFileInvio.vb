' Finds a connected device, saves and loads configuration files, and sends a configuration to the
' device over Modbus RTU. Each button handler sets stato, calls nuovaTab to show the matching
' wizard page, and sets the Back and Next buttons. Manual search keeps the port list fresh through
' Timer2. Automatic search advances one probe per Timer3 tick and calls checkConnected for each
' port, baud, parity and address it tries. Configuration files hold the main keys written here
' plus the data saved by clsS401cfg. sendModbus writes everything in a fixed register order
' through the shared mCom and mRtu objects.
Imports System.IO

Partial Public Class Procedura_guidata
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parity index 0 maps to no parity in the send and probe code, and baud index 6 is the default
    ''' line speed. Timer2_action runs once right away so the port list is filled before the first
    ''' timer tick.
    ''' </summary>
    Private Sub btnRicercaMan_Click(sender As Object, e As EventArgs) Handles btnRicercaMan.Click
        stato = EnumStato.RicercaManuale
        nuovaTab()
        btnIndietro.Enabled = True
        btnAvanti.Enabled = True
        cmbModbusParity.SelectedIndex = 0
        cmbModbusBaud.SelectedIndex = 6

        Timer2_action()
        Timer2.Start()

        setOffline(False)
    End Sub
    ''' <summary>
    ''' Rebuilds the port list in descending text order, so COM1, COM3 and COM10 appear as COM3,
    ''' COM10, COM1. The old selection is restored by its position, not by its name, so if the port
    ''' set changes the same index may point to another port. Any exception, such as an index out of
    ''' range after the list shrinks, is ignored, and the list is simply refreshed on the next tick.
    ''' </summary>
    Private Sub Timer2_action()
        Try
            Dim indComSel As Integer = cmbModbusCom.SelectedIndex

            Dim coms As String() = mCom.Get_Serial()
            Array.Sort(coms)
            Array.Reverse(coms)
            cmbModbusCom.Items.Clear()
            For i As Integer = 0 To coms.Length - 1
                cmbModbusCom.Items.Add(coms(i))
            Next
            ' When no ports are found, the cleared list is left with no selection.
            If coms.Length > 0 Then
                cmbModbusCom.SelectedIndex = indComSel
            End If
        Catch ex As Exception
            'do'nt display any error
        End Try
    End Sub
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2_action()
    End Sub

    ''' <summary>
    ''' Probes one port and address with a short exchange: one retry and a 100 ms timeout, so an
    ''' automatic scan over many combinations stays quick. Parity code 0 maps to None, 1 to Even,
    ''' and any other value to Odd. Every path closes the port before returning, including the
    ''' exception path, so the next probe or send can open it again.
    ''' </summary>
    Private Function checkConnected(com As String, baud As Integer, p As Integer, addr As Integer) As Boolean
        Try
            If mCom.Serial_isOpen Then
                mCom.Serial_Close()
            End If

            Dim p1 As System.IO.Ports.Parity

            If p = 0 Then
                p1 = IO.Ports.Parity.None
            ElseIf p = 1 Then
                p1 = IO.Ports.Parity.Even
            Else
                p1 = IO.Ports.Parity.Odd
            End If

            mCom.Serial_Open(com, baud, p1, 8, IO.Ports.StopBits.One, 100, IO.Ports.Handshake.None)

            mRtu.Modbus_setSerial(mCom)
            mRtu.nRetry = 1
            mRtu.Timeout = 100
            mRtu.Address = addr

            ' Reads holding registers 0 to 5. A match needs all six values and a high byte of
            ' register 0 equal to deviceID_S401. For example, a register 0 value of 0x1203
            ' compares 0x12 with the ID and sets firmwareRevision to 3.
            Dim reply() As Integer = mRtu.Read_Holding_Registers(&H0, 6)

            If reply.Length = 6 AndAlso reply(0) \ 256 = deviceID_S401 Then
                firmwareRevision = reply(0) And 255
                mCom.Serial_Close()
                Return True
            Else
                mCom.Serial_Close()
                Return False
            End If
        Catch ex As Exception
            If mCom.Serial_isOpen Then
                mCom.Serial_Close()
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Offline mode skips the connection and goes straight to choosing a firmware from cmbOffline.
    ''' </summary>
    Private Sub btnOffline_Click(sender As Object, e As EventArgs) Handles btnOffline.Click
        stato = EnumStato.SelezioneFirmware
        nuovaTab()
        cmbOffline.SelectedIndex = 0
        btnIndietro.Enabled = True
        btnAvanti.Enabled = True

        setOffline(True)
    End Sub

    ''' <summary>
    ''' Offline mode disables the buttons that test the configuration or load it from the device.
    ''' The two send buttons stay enabled in both modes.
    ''' </summary>
    Private Sub setOffline(b As Boolean)
        isOffline = b
        If b Then
            btnTestCfg.Enabled = False
            btnLoadS311A.Enabled = False
            btnSendS311A.Enabled = True
            Btn_InviaCfg.Enabled = True
        Else
            btnTestCfg.Enabled = True
            btnLoadS311A.Enabled = True
            btnSendS311A.Enabled = True
            Btn_InviaCfg.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped first so a probe that blocks for its timeout is not re-entered. It is
    ''' restarted only when the scan goes on. Progress is ra_tent*100/ra_total taken before the
    ''' increment, so with 25 of 200 tries it shows 12.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Timer3.Stop()
        pBarRicercaAut.Value = CInt((ra_tent * 100) / ra_total)
        ra_tent += 1

        ' Each ra_values entry has the form "baudIndex,parityIndex,min-max". For example,
        ' "6,0,1-5" means baud combo index 6, parity index 0, and addresses 1 through 5.
        Dim s As String = ra_values(ra_index)
        Dim baudind As String = s.Substring(0, s.IndexOf(","))
        Dim indiceBaud As Integer = Integer.Parse(baudind)
        s = s.Substring(s.IndexOf(",") + 1)

        ' The baud rate passed to the probe is the text before the first space of that combo item.
        Dim baud_s As String = cmbModbusBaud.Items(indiceBaud)
        Dim baud As String = baud_s.Substring(0, baud_s.IndexOf(" "))

        Dim partind As String = s.Substring(0, s.IndexOf(","))
        s = s.Substring(s.IndexOf(",") + 1)
        Dim a_addr As String = s.Substring(0, s.IndexOf("-"))
        Dim a_addr_max As String = s.Substring(s.IndexOf("-") + 1)

        ' ra_newAddr is False only when a new entry starts. It then loads that entry's address
        ' range, and later ticks just increase ra_addr within the range.
        If ra_newAddr = False Then
            ra_addr = a_addr
            ra_addr_max = a_addr_max
            ra_newAddr = True
        End If

        ' On success the combos are set to the settings that were found, so sendModbus later uses
        ' the same port, baud, parity and address.
        If checkConnected(ricautComs(ricautIndCom), baud, partind, ra_addr) Then
            cmbModbusCom.Items.Clear()
            cmbModbusCom.Items.AddRange(ricautComs)
            cmbModbusCom.SelectedIndex = ricautIndCom
            cmbModbusBaud.SelectedIndex = indiceBaud
            cmbModbusParity.SelectedIndex = partind
            numModbusAddr.Value = ra_addr

            stato = EnumStato.MenuConfigurazione
            nuovaTab()
            btnIndietro.Enabled = True
            btnAvanti.Enabled = False
            visualizzaMsg(My.Resources.ConnessoAS401 + " : " + cmbModbusCom.SelectedItem + " Addr : " + String.Format("{0}", numModbusAddr.Value) + " Baud : " + baud + " Parity : " + cmbModbusParity.SelectedItem)
            showStato()
        Else
            ' The scan order is: addresses innermost, then ra_values entries, then ports. After
            ' the last address of an entry, the next entry starts, and after the last entry the
            ' next port starts from entry 0.
            ra_addr += 1

            If ra_addr > ra_addr_max Then
                ra_index += 1

                If ra_index = ra_values.Length Then
                    ricautIndCom += 1

                    ' Once every port has been tried, the wizard returns to the connection page
                    ' and the timer is not restarted, which ends the scan.
                    If ricautIndCom = ricautComs.Length Then
                        visualizzaMsg(My.Resources.NonTrovatoS401)
                        txtStato.Text = My.Resources.StNonConnesso
                        stato = EnumStato.Connessione
                        nuovaTab()
                        btnIndietro.Enabled = False
                        btnAvanti.Enabled = False
                        Return
                    Else
                        ra_index = 0
                    End If
                End If
                ' Clearing the flag makes the next tick load the address range of the new entry.
                ra_newAddr = False
            End If
            Timer3.Start()
        End If
    End Sub

    ''' <summary>
    ''' A new configuration starts from the values in the default configuration file.
    ''' </summary>
    Private Sub btnNuovaCfg_Click(sender As Object, e As EventArgs) Handles btnNuovaCfg.Click
        stato = EnumStato.ConfigProtocolloModbusMaster
        nuovaTab()
        btnIndietro.Enabled = True
        btnAvanti.Enabled = True

        loadCfgDefFromFile()
    End Sub

    Private Sub DP_ValueChanged(sender As Object, e As EventArgs)
        ' The threshold, hysteresis and low values are captured before setLimits and the alarm and
        ' output page setups run, and are written back afterwards.
        Dim al1soglia As Double = CType(numAllarme1Soglia.Value, Double)
        Dim al1isteresi As Double = CType(numAllarme1isteresi.Value, Double)
        Dim al2soglia As Double = CType(numAllarme2Soglia.Value, Double)
        Dim al2isteresi As Double = CType(numAllarme2isteresi.Value, Double)
        Dim lo_t As Double = CType(numLO_T.Value, Double)
        Dim hi_t As Double = CType(numHI_T.Value, Double)

        ' LO_T_S311A and HI_T_S311A receive the new low and high values before setLimits and the
        ' page setup calls run.
        LO_T_S311A = lo_t
        HI_T_S311A = hi_t

        setLimits()

        SetStatoConfigAllarme1()
        SetStatoConfigAllarme2()
        SetStatoConfigUscita()

        ' Only five of the six captured values are written back, so numHI_T keeps whatever value
        ' the calls above left in it.
        numAllarme1Soglia.Value = al1soglia
        numAllarme1isteresi.Value = al1isteresi
        numAllarme2Soglia.Value = al2soglia
        numAllarme2isteresi.Value = al2isteresi
        numLO_T.Value = lo_t
    End Sub

    Private Sub cmbUscitaTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUscitaTipo.SelectedIndexChanged
        SetStatoConfigUscita()
    End Sub

    ''' <summary>
    ''' Shared by both save buttons. Errors from the dialog or from writing are shown to the user
    ''' rather than thrown.
    ''' </summary>
    Private Sub btnSaveCfgFile_Click(sender As Object, e As EventArgs) Handles btnSaveCfgFile.Click, btnSaveCfgFile2.Click
        Try
            Dim saf As New SaveFileDialog
            saf.Title = My.Resources.SelSaveFile
            saf.InitialDirectory = wkdir
            saf.Filter = "S401 (*.s401) | *.s401"
            If saf.ShowDialog = Windows.Forms.DialogResult.OK Then
                saveCfgFile(saf.FileName)
            End If
        Catch ex As Exception
            visualizzaMsgErrore(My.Resources.ErrSaveFile, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The file is deleted first, so keys from an older file with the same name are not kept by the
    ''' key-by-key writes. Combo values are stored through encodeCmb as "text,index", and numeric
    ''' values as text. clsS401cfg then saves its own data into the same file.
    ''' </summary>
    Private Sub saveCfgFile(f As String)
        If File.Exists(f) Then
            File.Delete(f)
        End If
        clsINI.INI_SCRIVI(f, sezMain, keyModel, CInt(currentModel))

        clsINI.INI_SCRIVI(f, sezMain, keyVisAutoScrollOnOff, encodeCmb(cmbVisAutoscrollOnOff))
        clsINI.INI_SCRIVI(f, sezMain, keyVisAutoScroll, toValueStr(numVisAutoscroll.Value))
        clsINI.INI_SCRIVI(f, sezMain, keyContrast, toValueStr(Filter_level.Value))
        clsINI.INI_SCRIVI(f, sezMain, keyVisNumMisure, encodeCmb(cmbVisNumMisure))
        clsINI.INI_SCRIVI(f, sezMain, keyVisLingua, encodeCmb(cmbVisLingua))
        clsINI.INI_SCRIVI(f, sezMain, keyMBMbaud, encodeCmb(cmbModBusMasterBaud))
        clsINI.INI_SCRIVI(f, sezMain, keyMBMparity, encodeCmb(cmbModBusMasterParity))
        clsINI.INI_SCRIVI(f, sezMain, keyMBMtmo, CStr(numModBusMasterTimeOut.Value))
        clsINI.INI_SCRIVI(f, sezMain, keyMBMdelay, CStr(numModBusMasterDelay.Value))
        clsINI.INI_SCRIVI(f, sezMain, keyMBon, encodeCmb(cmbModBusSlaveOnOff))
        clsINI.INI_SCRIVI(f, sezMain, keyMBbaud, encodeCmb(cmbModBusSlaveBaud))
        clsINI.INI_SCRIVI(f, sezMain, keyMBparity, encodeCmb(cmbModBusSlaveParity))
        clsINI.INI_SCRIVI(f, sezMain, keyMBaddr, CStr(numModBusSlaveAddr.Value))
        clsINI.INI_SCRIVI(f, sezMain, keyMBdelay, CStr(numModBusSlaveDelay.Value))
        clsINI.INI_SCRIVI(f, sezMain, keyPassword, CStr(numPassword.Value))
        clsS401cfg.Save(f)
    End Sub
    ''' <summary>
    ''' clsS401cfg loads first, then the main keys fill the controls. Combos are restored by their
    ''' stored index. Only the password read has its own fallback to 0; any other failure goes to
    ''' the caller and skips the steps after it. The last steps re-initialise the three user
    ''' controls and reset the flags from the loaded data.
    ''' </summary>
    Private Sub loadCfgFile(f As String)
        clsS401cfg.Load(f)
        currentModel = clsINI.INI_LEGGI(f, sezMain, keyModel, CInt(currentModel))
        decodeCmb(cmbVisAutoscrollOnOff, clsINI.INI_LEGGI(f, sezMain, keyVisAutoScrollOnOff, "0"))
        numVisAutoscroll.Value = fromValueStr(clsINI.INI_LEGGI(f, sezMain, keyVisAutoScroll, ""))
        Filter_level.Value = fromValueStr(clsINI.INI_LEGGI(f, sezMain, keyContrast, ""))
        decodeCmb(cmbVisNumMisure, clsINI.INI_LEGGI(f, sezMain, keyVisNumMisure, ""))
        decodeCmb(cmbVisLingua, clsINI.INI_LEGGI(f, sezMain, keyVisLingua, ""))
        decodeCmb(cmbModBusMasterBaud, clsINI.INI_LEGGI(f, sezMain, keyMBMbaud, ""))
        decodeCmb(cmbModBusMasterParity, clsINI.INI_LEGGI(f, sezMain, keyMBMparity, ""))
        numModBusMasterTimeOut.Value = fromValueStr(clsINI.INI_LEGGI(f, sezMain, keyMBMtmo, ""))
        numModBusMasterDelay.Value = fromValueStr(clsINI.INI_LEGGI(f, sezMain, keyMBMdelay, ""))
        decodeCmb(cmbModBusSlaveOnOff, clsINI.INI_LEGGI(f, sezMain, keyMBon, ""))
        decodeCmb(cmbModBusSlaveBaud, clsINI.INI_LEGGI(f, sezMain, keyMBbaud, ""))
        decodeCmb(cmbModBusSlaveParity, clsINI.INI_LEGGI(f, sezMain, keyMBparity, ""))
        ' The address and delay strings are assigned to the numeric controls by implicit
        ' conversion.
        numModBusSlaveAddr.Value = clsINI.INI_LEGGI(f, sezMain, keyMBaddr, "")
        numModBusSlaveDelay.Value = clsINI.INI_LEGGI(f, sezMain, keyMBdelay, "")
        Try
            numPassword.Value = clsINI.INI_LEGGI(f, sezMain, keyPassword, "0")
        Catch ex As Exception
            numPassword.Value = 0
        End Try
        UcS401cfgMasterBus1.Initialize()
        UcS401letture1.Initialize()
        UcS401scritture1.Initialize()
        ResetFlags()
    End Sub
    ''' <summary>
    ''' Encodes the selected item as its text, a comma and its index. For example, "Even" at index 1
    ''' becomes "Even,1". The combo needs a selection when this runs.
    ''' </summary>
    Private Function encodeCmb(ByRef c As ComboBox) As String
        Return CStr(c.Items(c.SelectedIndex)) + "," + String.Format("{0}", c.SelectedIndex)
    End Function
    ''' <summary>
    ''' Only the part after the first comma is used, so "Even,1" selects index 1. The text part has
    ''' no effect on the result.
    ''' </summary>
    Private Sub decodeCmb(ByRef c As ComboBox, s As String)
        Dim val As String = s.Substring(s.IndexOf(",") + 1)
        c.SelectedIndex = val
    End Sub
    Private Sub btnLoadFile_Click(sender As Object, e As EventArgs) Handles btnLoadFile.Click
        Try
            Dim [of] As New OpenFileDialog
            [of].CheckFileExists = True
            [of].Multiselect = False
            [of].Title = My.Resources.SelLoadFile
            [of].InitialDirectory = wkdir
            [of].Filter = "S401 (*.s401) | *.s401"
            ' After a successful load the wizard shows the loaded-configuration page with Next
            ' disabled.
            If [of].ShowDialog = DialogResult.OK Then
                loadCfgFile([of].FileName)

                stato = EnumStato.ConfigCaricata
                nuovaTab()
                btnIndietro.Enabled = True
                btnAvanti.Enabled = False
            End If
        Catch ex As Exception
            visualizzaMsgErrore(My.Resources.ErrLoadFile, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Errors are shown to the user instead of thrown, so the new-configuration page still opens
    ''' when the default file cannot be read.
    ''' </summary>
    Private Sub loadCfgDefFromFile()
        Try
            loadCfgFile(pathFileDefaultCfg)
        Catch ex As Exception
            visualizzaMsgErrore(My.Resources.ErrLoadFileDef, ex)
        End Try
    End Sub


    Private Sub btnModCfg_Click(sender As Object, e As EventArgs) Handles btnModCfg.Click
        stato = EnumStato.LeggiConfigurazione
        btnAvanti.Enabled = False
        btnIndietro.Enabled = True

        nuovaTab()
    End Sub
    ''' <summary>
    ''' Shows the test page and starts Timer4. Back stays enabled and Next is disabled.
    ''' </summary>
    Private Sub btnTestCfg_Click(sender As Object, e As EventArgs) Handles btnTestCfg.Click
        stato = EnumStato.TestConfigurazione
        nuovaTab()
        btnAvanti.Enabled = False
        btnIndietro.Enabled = True

        Timer4.Start()
    End Sub

    ''' <summary>
    ''' Opens the port from the manual settings with a 300 ms timeout and 3 retries. It then writes,
    ''' in order: the slave line, the master and display settings, the password, the cleared reading
    ''' slots, the readings, the functions, the writes, and the display table. Any empty reply stops
    ''' the send through sendModbusError and returns False. sh decides whether success and error
    ''' messages are shown. The cursor is reset in Finally on every path.
    ''' </summary>
    Public Function sendModbus(ByRef pBar1 As ProgressBar, Optional sh As Boolean = True) As Boolean
        Cursor = Cursors.WaitCursor
        Try
            If mCom.Serial_isOpen Then
                mCom.Serial_Close()
            End If

            Dim s As String = cmbModbusBaud.Items(cmbModbusBaud.SelectedIndex)
            s = s.Substring(0, s.IndexOf(" "))

            Dim p1 As IO.Ports.Parity
            If cmbModbusParity.SelectedIndex = 0 Then
                p1 = IO.Ports.Parity.None
            ElseIf cmbModbusParity.SelectedIndex = 1 Then
                p1 = IO.Ports.Parity.Even
            Else
                p1 = IO.Ports.Parity.Odd
            End If
            mCom.Serial_Open(cmbModbusCom.Items(cmbModbusCom.SelectedIndex), CInt(s), p1, 8, IO.Ports.StopBits.One, 300, IO.Ports.Handshake.None)

            mRtu.Modbus_setSerial(mCom)
            mRtu.nRetry = 3
            mRtu.Address = CInt(numModbusAddr.Value)
            mRtu.Timeout = 300

            'write slaveto line select
            If cmbModBusSlaveOnOff.SelectedIndex = 1 Then
                Dim reply1(0 To 1) As Integer

                ' High byte is the slave address and low byte is the parity index, so address 5
                ' with parity 2 gives 1282. The second register packs the baud index and the delay
                ' the same way.
                reply1(0) = CInt(numModBusSlaveAddr.Value * 256 + cmbModBusSlaveParity.SelectedIndex)
                reply1(1) = CInt(cmbModBusSlaveBaud.SelectedIndex * 256 + numModBusSlaveDelay.Value)

                Dim risp1() As Byte = mRtu.Write_Multiple_Register(1, 2, reply1)
                pBar1.Value = 5
                If risp1.Length = 0 Then
                    sendModbusError(Nothing, sh)
                    Return False
                End If
            End If

            Dim reply(0 To 3) As Integer

            ' Timeout and delay are divided by 10 before packing. A timeout of 500 with parity
            ' index 1 gives 50*256+1 = 12801.
            reply(0) = CInt((CLng(numModBusMasterTimeOut.Value) \ 10) * 256 + cmbModBusMasterParity.SelectedIndex)
            reply(1) = CInt(cmbModBusMasterBaud.SelectedIndex * 256 + CLng(numModBusMasterDelay.Value) \ 10)
            ' The filter level is copied into both nibbles, so level 3 gives 0x33.
            Dim val As Integer = (Filter_level.Value + (Filter_level.Value * 16))
            ' The high byte holds the language index plus NumMisure index times 0x20. For example,
            ' language 1 and NumMisure 2 give 65 in the high byte.
            reply(2) = (cmbVisLingua.SelectedIndex + cmbVisNumMisure.SelectedIndex * &H20) * 256 + val
            ' Only the low byte of the autoscroll value is kept.
            reply(3) = CInt(cmbVisAutoscrollOnOff.SelectedIndex * 256 + (CLng(numVisAutoscroll.Value) And 255))

            Dim risp As Byte() = mRtu.Write_Multiple_Register(3, 4, reply)

            If risp.Length = 0 Then
                sendModbusError(Nothing, sh)
                Return False
            End If

            Dim rep(0 To 1) As Integer
            ' The password is padded to four digits and each digit's character code is packed two
            ' per register. For example, 42 becomes "0042", giving 12336 and 13362.
            Dim pwd As String = String.Format("{0:0000}", numPassword.Value)
            rep(0) = Asc(pwd(0)) * 256 + Asc(pwd(1))
            rep(1) = Asc(pwd(2)) * 256 + Asc(pwd(3))
            If mRtu.Write_Multiple_Register(7, 2, rep).Length = 0 Then
                sendModbusError(Nothing, sh)
                Return False
            End If

            pBar1.Value = 10

            'write empty records
            For cc As Integer = 0 To max_letture - 1
                ' Every one of the max_letture slots is cleared first, so slots past the current
                ' list count end up empty. The loops pause 200 ms after each write.
                Dim risp3() As Byte = mRtu.Write_Multiple_Register(clsLettura.LogicStartAddress + clsLettura.RecordLenght * cc, clsLettura.RecordLenght, clsLettura.GetModbusEmptyRecord)
                ' This step moves the progress bar from 10 to 25. Later loops cover 25 to 40, 40
                ' to 60 and 60 to 80, and the last write sets it to 100.
                pBar1.Value = 10 + cc / max_letture * 15
                If risp3.Length = 0 Then
                    sendModbusError(Nothing, sh)
                    Return False
                End If
                System.Threading.Thread.Sleep(200)
            Next

            'write Letture
            For cc As Integer = 0 To clsS401cfg.ListLetture.Count - 1
                ' Reading cc goes to LogicStartAddress plus cc record lengths, over the slot that
                ' was just cleared.
                Dim risp3() As Byte = mRtu.Write_Multiple_Register(clsLettura.LogicStartAddress + clsLettura.RecordLenght * cc, clsLettura.RecordLenght, clsS401cfg.ListLetture(cc).GetModbusRecord)
                pBar1.Value = 25 + cc / max_letture * 15
                If risp3.Length = 0 Then
                    sendModbusError(Nothing, sh)
                    Return False
                End If
                System.Threading.Thread.Sleep(200)
            Next
            'write Funzioni
            For cc As Integer = 0 To clsS401cfg.ListFunzioni.Count - 1
                Dim risp3() As Byte = mRtu.Write_Multiple_Register(clsFunzione.LogicStartAddress + clsFunzione.RecordLenght * cc, clsFunzione.RecordLenght, clsS401cfg.ListFunzioni(cc).GetModbusRecord)
                pBar1.Value = 40 + cc / max_funzioni * 20
                If risp3.Length = 0 Then
                    sendModbusError(Nothing, sh)
                    Return False
                End If
                System.Threading.Thread.Sleep(200)
            Next
            'write Scritture
            For cc As Integer = 0 To clsS401cfg.ListScritture.Count - 1
                Dim risp3() As Byte = mRtu.Write_Multiple_Register(clsScrittura.LogicStartAddress + clsScrittura.RecordLenght * cc, clsScrittura.RecordLenght, clsS401cfg.ListScritture(cc).GetModbusRecord)
                pBar1.Value = 60 + cc / max_scritture * 20
                If risp3.Length = 0 Then
                    sendModbusError(Nothing, sh)
                    Return False
                End If
                System.Threading.Thread.Sleep(200)
            Next
            'write Out low-high' data
            Dim Outlhdata(29) As Byte
            Dim ind As Integer = 0
            For Each l As clsLettura In clsS401cfg.ListLetture
                Outlhdata(ind) = 0
                If l.visualizza Then
                    Outlhdata(ind) += &H80
                End If
                Outlhdata(ind) += l.nCifre * &H20
                Outlhdata(ind) += ind
                ind += 1
            Next
            Dim kk As Integer = 0
            For Each l As clsFunzione In clsS401cfg.ListFunzioni
                Outlhdata(ind) = 0
                If l.visualizza Then
                    Outlhdata(ind) += &H80
                End If
                Outlhdata(ind) += l.nCifre * &H20
                Outlhdata(ind) += (max_letture + kk)
                ind += 1
                kk += 1
            Next
            ' Unused bytes up to 30 are zero.
            Do While ind < 30
                Outlhdata(ind) = 0
                ind += 1
            Loop
            'write Out low-high' data
            Dim dd(0 To 14) As Integer
            ' Pairs bytes into 15 registers with the even byte high, so bytes 0xA2 and 0x01 give
            ' 0xA201.
            For cc As Integer = 0 To 14
                dd(cc) = Outlhdata(cc * 2) * 256 + Outlhdata(cc * 2 + 1)
            Next
            Dim risp5() As Byte = mRtu.Write_Multiple_Register(750, 15, dd)
            pBar1.Value = 100
            If risp5.Length = 0 Then
                sendModbusError(Nothing, sh)
                Return False
            End If
            ' The port is closed on success too, so later probes or receives can open it.
            mCom.Serial_Close()
            If sh = True Then
                visualizzaMsg(My.Resources.SendOk)
            End If
            Return True
        Catch ex As Exception
            sendModbusError(ex, sh)
            Return False
        Finally
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' ex is Nothing when a device reply was empty rather than an exception. The port is closed in
    ''' both cases.
    ''' </summary>
    Private Sub sendModbusError(ByRef ex As Exception, sh As Boolean)
        If mCom.Serial_isOpen Then
            mCom.Serial_Close()
        End If
        If sh = True Then
            visualizzaMsgErrore(My.Resources.SendErr, ex)
        End If
    End Sub
    ''' <summary>
    ''' The load buttons are disabled while the device is read and enabled again whatever the
    ''' outcome. The page changes only on success.
    ''' </summary>
    Private Sub btnLoadS311A_Click(sender As Object, e As EventArgs) Handles btnLoadS311A.Click
        btnLoadFile.Enabled = False
        btnLoadS311A.Enabled = False
        pBar2.Value = 0
        pBar2.Visible = True
        If receiveModbus() Then
            stato = EnumStato.ConfigCaricata
            nuovaTab()
            btnIndietro.Enabled = True
            btnAvanti.Enabled = False
        End If
        btnLoadFile.Enabled = True
        btnLoadS311A.Enabled = True
        pBar2.Value = 0
        pBar2.Visible = False
    End Sub

    ''' <summary>
    ''' Builds a Single from two registers: reply(ind) is the high word and reply(ind+1) the low
    ''' word. The bytes are laid out low first for BitConverter, so 0x3F80 and 0x0000 give 1.0.
    ''' </summary>
    Private Function getFloat(ByRef reply() As Integer, ind As Integer) As Single
        Dim bb() As Byte = {0, reply(ind + 1) \ 256, 0, 0}
        bb(0) = reply(ind + 1) Mod 256
        bb(3) = reply(ind + 0) \ 256
        bb(2) = reply(ind + 0) Mod 256
        Return BitConverter.ToSingle(bb, 0)
    End Function
    ''' <summary>
    ''' Joins two registers into a signed 32-bit value. When the high word's sign bit is set, 2^32
    ''' is subtracted, so 0xFFFF and 0xFFFE give -2.
    ''' </summary>
    Private Function getLong(ByRef reply() As Integer, ind As Integer) As Long
        Dim val As Long
        If (reply(ind) And &H8000) <> 0 Then
            val = reply(ind) * &H10000L + reply(ind + 1) - &H100000000L
        Else
            val = reply(ind) * &H10000L + reply(ind + 1)
        End If
        Return val
    End Function
End Class
