' Reads and writes a flow-meter style device over Modbus RTU on a serial port, and handles many of
' the wizard form's buttons, menus and field checks. receiveModbus loads the configuration
' registers and the reading records into the controls and into the shared clsS401cfg lists. It
' matches each reading to a module definition. Timer4_Tick polls live values into the display,
' alarm and output controls. btnSetTot_Click and btnReset_Click stop that polling while they use
' the port. Every Modbus action follows the same order: close any open port, open it with the COM,
' baud and parity combos, configure mRtu with address, 3 retries and 300 timeout, do the reads or
' writes, then close the port.
Imports System.ComponentModel
Imports WindowsApplication1.clsS401cfg
Imports WindowsApplication1.clsModuleIni

Partial Public Class Procedura_guidata
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Splits v into two 16-bit registers, high word at ind and low word at ind+1, so reply must
    ''' reach ind+1. A negative value first gets 2^32 added, giving its 32-bit two's complement
    ''' form: -1 becomes 4294967295, stored as 65535 and 65535. A positive 70000 is stored as 1 and
    ''' 4464.
    ''' </summary>
    Private Sub setLong(ByRef reply() As Integer, ind As Integer, v As Int64)
        If (v < 0) Then
            v = 4294967296 + v
            reply(ind) = v \ 65536
            reply(ind + 1) = v Mod 65536
        Else
            reply(ind) = v \ 65536
            reply(ind + 1) = v Mod 65536
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every read succeeds. An empty reply from any read reports through
    ''' rcvModbusError and returns False at once. An exception also reports the error, then empties
    ''' the four shared lists before returning False.
    ''' </summary>
    Private Function receiveModbus() As Boolean
        Try
            Cursor = Cursors.WaitCursor
            'apro com
            If mCom.Serial_isOpen() Then mCom.Serial_Close()
            Dim baud As String = cmbModbusBaud.Items(cmbModbusBaud.SelectedIndex)
            ' The baud item text is cut at its first space and only the part before it is kept. An
            ' item with no space makes IndexOf return -1, so Substring throws and the Catch below
            ' handles it.
            baud = baud.Substring(0, baud.IndexOf(" "))
            Dim par As System.IO.Ports.Parity
            ' Parity index 0 maps to None, 1 to Even and any other index to Odd. Timer4_Tick and
            ' btnSetTot_Click use the same mapping.
            If (cmbModbusParity.SelectedIndex = 0) Then
                par = System.IO.Ports.Parity.None
            ElseIf (cmbModbusParity.SelectedIndex = 1) Then
                par = System.IO.Ports.Parity.Even
            Else
                par = System.IO.Ports.Parity.Odd
            End If

            mCom.Serial_Open(cmbModbusCom.Items(cmbModbusCom.SelectedIndex), baud, par, 8, System.IO.Ports.StopBits.One, 300, System.IO.Ports.Handshake.None)
            mRtu.Modbus_setSerial(mCom)
            mRtu.nRetry = 3
            mRtu.Address = numModbusAddr.Value
            mRtu.Timeout = 300

            ' acquisizione slave enabled e current consumption disable
            cmbModBusSlaveOnOff.SelectedIndex = 0

            'acquisizione config byte
            Dim regconfig() As Integer = mRtu.Read_Holding_Registers(0, 7)

            ' An empty array is how a failed read shows up. The lists are not yet cleared at this
            ' point, so their earlier contents stay.
            If regconfig.Length = 0 Then
                rcvModbusError(Nothing)
                Return False
            End If
            ' Each register holds two byte fields: the high byte is taken with \ 256 and the low
            ' byte with And 255. For example, regconfig(1) = 2562 (&H0A02) gives slave address 10
            ' and parity index 2.
            numModBusSlaveAddr.Value = regconfig(1) \ 256
            cmbModBusSlaveParity.SelectedIndex = regconfig(1) And 255
            cmbModBusSlaveBaud.SelectedIndex = regconfig(2) \ 256
            numModBusSlaveDelay.Value = regconfig(2) And 255
            ' Master timeout and master delay are stored in units of 10, so a stored 5 shows as
            ' 50.
            numModBusMasterTimeOut.Value = (regconfig(3) \ 256) * 10
            cmbModBusMasterParity.SelectedIndex = regconfig(3) And 255
            cmbModBusMasterBaud.SelectedIndex = regconfig(4) \ 256
            numModBusMasterDelay.Value = (regconfig(4) And 255) * 10
            ' In register 5 the low nibble is the filter level. Bits 0..4 of the high byte give
            ' the language index, and bits 5..7 give the number-of-measures index. For example, a
            ' high byte of 67 gives language 3, and (67 And 224) \ 32 = 2.
            Filter_level.Value = regconfig(5) And 15
            cmbVisLingua.SelectedIndex = (regconfig(5) \ 256) And 31
            cmbVisNumMisure.SelectedIndex = ((regconfig(5) \ 256) And 224) \ &H20
            cmbVisAutoscrollOnOff.SelectedIndex = (regconfig(6) \ 256)
            numVisAutoscroll.Value = regconfig(6) And 255

            pBar2.Value = 10


            ' The lists are emptied only after the header read has succeeded, so they are rebuilt
            ' from scratch on each full read.
            clsS401cfg.ListLetture.Clear()
            clsS401cfg.ListFunzioni.Clear()
            clsS401cfg.ListScritture.Clear()
            clsS401cfg.ListModuli.Clear()

            'read letture seriali
            For j As Integer = 0 To max_letture - 1
                ' Record j starts at LogicStartAddress + RecordLenght * j and is exactly
                ' RecordLenght registers long.
                regconfig = mRtu.Read_Holding_Registers(clsLettura.LogicStartAddress + clsLettura.RecordLenght * j, clsLettura.RecordLenght)
                If regconfig.Length = 0 Then
                    rcvModbusError(Nothing)
                    Return False
                End If
                Dim lett As clsLettura
                ' The module lookups below match on indirizzoModulo after SetFromModbusRecord has
                ' run, together with the module name.
                Dim indirizzoModulo As Integer = 0
                lett = clsLettura.SetFromModbusRecord(regconfig, indirizzoModulo)
                ' A Nothing result skips the record, but the progress bar still advances for it.
                If lett IsNot Nothing Then
                    ListLetture.Add(lett)
                    Dim assigned As Boolean = False
                    'cerco il register e il modulo a cui appartiene il registro
                    For Each obj As clsModuleIni In clsModuleIniList.Items
                        For Each oReg As RegisterReadIni In obj.ListRegisterRead
                            Dim r = oReg.Name
                            ' A register name longer than max_caratteri_nome_lettura is cut to
                            ' that length before the case-insensitive comparison with lett.nome.
                            If r.Length > max_caratteri_nome_lettura Then r = r.Substring(0, max_caratteri_nome_lettura)
                            If lett.nome.ToLower = r.ToLower Then
                                'trovato definizione registro, controllo se esiste il modulo....
                                Dim ModDef As clsModule = Nothing
                                ' An existing module is reused only when both its address and its
                                ' name match. Otherwise a new clsModule is created and appended,
                                ' so each address/name pair gets one entry in ListModuli.
                                For Each mod1 As clsModule In ListModuli
                                    If mod1.Address = indirizzoModulo And mod1.Name = obj.Name Then
                                        ModDef = mod1
                                        Exit For
                                    End If
                                Next
                                If ModDef Is Nothing Then
                                    ModDef = New clsModule(obj, indirizzoModulo)
                                    ListModuli.Add(ModDef)
                                End If
                                'inizializza registro in base al modulo
                                lett.InitializeRegModule(oReg, ModDef)
                                assigned = True
                                Exit For
                            ElseIf assigned Then
                                Exit For
                            End If
                        Next
                        ' Leaves the outer loop on the first match, so the earliest matching
                        ' definition in clsModuleIniList wins.
                        If assigned Then Exit For
                    Next
                    ' A reading with no matching register name is attached to the first module
                    ' already at the same address, using that module's first register definition.
                    ' If there is no such module, a Z-USER module is inserted. In both cases
                    ' nomeRegistro is cleared.
                    If Not assigned Then
                        Dim obj As clsModule = Nothing
                        'read error, inizializzo cercando modulo USER (Z-USER) ultimo modulo definito
                        For Each mod1 As clsModule In ListModuli
                            If mod1.Address = indirizzoModulo Then
                                obj = mod1
                                Exit For
                            End If
                        Next
                        If obj IsNot Nothing Then
                            lett.InitializeRegModule(obj.ModuleIni.ListRegisterRead(0), obj)
                        Else
                            'inserisco reg generico letto senza tipologia, inizializzo in base allo userdefine usr
                            Dim objIni = clsModuleIniList.GetItemByName("Z-USER")
                            InsertNewModule(objIni, ListModuli.Count)
                            ' Takes the last entry of ListModuli as the module InsertNewModule
                            ' just added at index ListModuli.Count.
                            obj = ListModuli(ListModuli.Count - 1)
                            'il primo è sempre lo user defined
                            lett.InitializeRegModule(objIni.ListRegisterRead(0), obj)
                        End If
                        lett.nomeRegistro = ""

                    End If
                End If

                'aggiorno la pbar
                pBar2.Value = 10 + (j / max_letture) * 50 'su 20 letture
            Next
            ' Moves the bar from 60 to 96 in steps of 4 without any I/O; the next line then sets
            ' it to 100.
            For i = 0 To 9
                pBar2.Value = 60 + (i / 10) * 40
            Next

            pBar2.Value = 100
            mCom.Serial_Close()
            visualizzaMsg(My.Resources.ReadOk)
            Return True
        Catch ex As Exception
            ' Emptying the lists after an exception keeps a partly built configuration from
            ' staying in ListLetture and ListModuli.
            rcvModbusError(ex)
            clsS401cfg.ListLetture.Clear()
            clsS401cfg.ListFunzioni.Clear()
            clsS401cfg.ListScritture.Clear()
            clsS401cfg.ListModuli.Clear()
            Return False
        Finally
            ' Runs on every exit, including the early Return False paths, so the wait cursor is
            ' always removed.
            Cursor = Cursors.Default
        End Try
    End Function


    ''' <summary>
    ''' ex is Nothing when the error is an empty reply rather than an exception. Closing the port
    ''' here lets the next action reopen it.
    ''' </summary>
    Private Sub rcvModbusError(ex As Exception)

        If mCom.Serial_isOpen() Then mCom.Serial_Close()
        visualizzaMsgErrore(My.Resources.ReadErr, ex)
    End Sub


    Private Sub btnSendS311A_Click(sender As System.Object, e As System.EventArgs) Handles btnSendS311A.Click
        ' When offline and ricercaOffline returns False, the wizard switches to the manual search
        ' state, resets parity to index 0 and baud to index 6, and runs Timer2_action once before
        ' starting Timer2. No send takes place in that case.
        If isOffline Then
            If Not ricercaOffline() Then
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
        End If

        ' Both buttons stay disabled and pBar3 stays visible while sendModbus runs, so no second
        ' send or configuration change can start during it.
        btnChangeCfg.Enabled = False
        btnSendS311A.Enabled = False
        pBar3.Value = 0
        pBar3.Visible = True
        sendModbus(pBar3, True)
        btnChangeCfg.Enabled = True
        btnSendS311A.Enabled = True
        pBar3.Value = 0
        pBar3.Visible = False
    End Sub

    Private Sub btnChangeCfg_Click(sender As System.Object, e As System.EventArgs) Handles btnChangeCfg.Click
        stato = EnumStato.ConfigProtocolloModbusMaster
        nuovaTab()
        btnIndietro.Enabled = True
        btnAvanti.Enabled = True
    End Sub

    Private Sub cmbTempRis_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTempRis.SelectedIndexChanged
        updateTempRis()
    End Sub

    Private Sub updateTempRis()
        ' Resolution index 0 shows a whole number and any other index shows one decimal. Unit
        ' index 0 shows 20 and any other shows 68, which is convF(20) = 20 * 9 / 5 + 32.
        If cmbTempRis.SelectedIndex = 0 Then
            If cmbTempUnit.SelectedIndex = 0 Then
                Anteprima_gradi.Text = "20"
            Else
                Anteprima_gradi.Text = "68"
            End If
        Else
            If cmbTempUnit.SelectedIndex = 0 Then
                Anteprima_gradi.Text = "20.1"
            Else
                Anteprima_gradi.Text = "68.1"
            End If
        End If
    End Sub

    Private Sub DP_T_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DP_T.ValueChanged
        txtTotPreview.Text = exampleTotDP(DP_T.Value)
    End Sub

    ''' <summary>
    ''' Scales v by 9999 and rounds with Decimal.Round, which rounds halves to even. The result is
    ''' rejected with -1 when the rounding error is over 5% of the scaled value or the result falls
    ''' outside numTotDivisore's range. For example, v = 0.5 gives 4999.5, which rounds to 5000 with
    ''' an error of 0.01%. An exception, such as a Decimal overflow for a huge v, also gives -1.
    ''' </summary>
    Private Function calcoloVALI(v As Double) As Int32
        Const COEFF = 9999.0
        Try
            v = v * COEFF   'coeff
            Dim i As Double = Decimal.Round(v)
            Dim miss As Double = v - i
            If miss < 0 Then miss = -miss
            If miss / v > 0.05 Then Return -1
            If i > numTotDivisore.Maximum Or i < numTotDivisore.Minimum Then
                Return -1
            Else : Return i
            End If
        Catch ex As Exception
            Return -1
        End Try
    End Function
    Private Sub cmbTotUnit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTotUnit.SelectedIndexChanged
    End Sub

    Private Sub cmbScaleUnit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub buildCmbTot(s As String, factor As Double)

    End Sub

    ''' <summary>
    ''' Runs on each Timer4 tick. It reads status, flow limits, alarms, decimal settings, display
    ''' mode, instantaneous value, frequency and totaliser, and updates pBarReading at 20, 40, 60,
    ''' 80 and 100. Any exception only closes the port, so the next tick tries again.
    ''' </summary>
    Private Sub Timer4_Tick(sender As System.Object, e As System.EventArgs) Handles Timer4.Tick
        Try
            Dim baud As String = cmbModbusBaud.Items(cmbModbusBaud.SelectedIndex)
            baud = baud.Substring(0, baud.IndexOf(" "))
            Dim par As System.IO.Ports.Parity
            If (cmbModbusParity.SelectedIndex = 0) Then
                par = System.IO.Ports.Parity.None
            ElseIf (cmbModbusParity.SelectedIndex = 1) Then
                par = System.IO.Ports.Parity.Even
            Else
                par = System.IO.Ports.Parity.Odd
            End If

            ' checkConnected receives the parity combo index rather than the Parity value built
            ' above.
            If Not checkConnected(cmbModbusCom.Items(cmbModbusCom.SelectedIndex), baud, cmbModbusParity.SelectedIndex, numModbusAddr.Value) Then
                Timer4.Stop()
                visualizzaMsg(My.Resources.CambioParModbus)
                txtStato.Text = My.Resources.StNonConnesso
                stato = EnumStato.Connessione
                btnAvanti.Enabled = False
                btnIndietro.Enabled = False
                nuovaTab()
            End If

            pBarReading.Value = 0

            ' checkConnected closes the port, so it is opened again for the reads below.
            mCom.Serial_Open(cmbModbusCom.Items(cmbModbusCom.SelectedIndex), baud, par, 8, System.IO.Ports.StopBits.One, 300, System.IO.Ports.Handshake.None)
            mRtu.Modbus_setSerial(mCom)
            mRtu.nRetry = 3
            mRtu.Address = numModbusAddr.Value
            mRtu.Timeout = 300
            ' acquisizione statusBits
            Dim reply() As Integer = mRtu.Read_Holding_Registers(2, 1)
            Dim statusBits As Integer = reply(0) \ 256
            ' tipo uscita analogica
            reply = mRtu.Read_Holding_Registers(27, 1)
            ' Bits 8..11 of register 27 (mask 3840) give tipoUscita; for example, 512 gives 2. The
            ' output section below uses 1 for volts, 2 for 4..20 mA, 3 for 0..20 mA, and hides the
            ' group for any other value.
            Dim tipoUscita As Integer = ((reply(0) And 3840) \ 256)


            ' acquisizione valori non strutturati
            Dim ctrError As Boolean = False

            pBarReading.Value = 20

            reply = mRtu.Read_Holding_Registers(19, 4)
            ' getLong joins two registers into one value. Registers 19..20 give the max and 21..22
            ' give the min; both are used for the percent below.
            Dim intValFlowMax As Int64 = getLong(reply, 0)
            Dim intValFlowMin As Int64 = getLong(reply, 2)


            pBarReading.Value = 40

            ' allarmi e start bits
            reply = mRtu.Read_Holding_Registers(48, 1)
            Dim buscitaMin As Boolean = False

            ' Bit 7 (128) and bit 8 (256) of register 48 select alarm 1 and alarm 2. Their four
            ' combinations pick both display images and both panel colours.
            If (reply(0) And 128) <> 0 Then 'fault sensore
                If (reply(0) And 256) <> 0 Then
                    pboxMisuraIstantanea.Image = My.Resources.display_12on
                    pBoxMisuraTot.Image = My.Resources.display_12on
                    pnlAllarme1.BackColor = Color.Red
                    pnlAllarme2.BackColor = Color.Red
                Else
                    pboxMisuraIstantanea.Image = My.Resources.display_1on2off
                    pBoxMisuraTot.Image = My.Resources.display_1on2off
                    pnlAllarme1.BackColor = Color.Red
                    pnlAllarme2.BackColor = Color.DarkGray
                End If
            Else
                If (reply(0) And 256) <> 0 Then
                    pboxMisuraIstantanea.Image = My.Resources.display_1off2on
                    pBoxMisuraTot.Image = My.Resources.display_1off2on
                    pnlAllarme1.BackColor = Color.DarkGray
                    pnlAllarme2.BackColor = Color.Red
                Else
                    pboxMisuraIstantanea.Image = My.Resources.display_12off
                    pBoxMisuraTot.Image = My.Resources.display_12off
                    pnlAllarme1.BackColor = Color.DarkGray
                    pnlAllarme2.BackColor = Color.DarkGray
                End If
            End If

            pnlMin.BackColor = Color.DarkGray
            Dim buscitaMax As Boolean
            Dim buscitaUnder As Boolean = False

            ' Bit 5 (32) lights the max panel and sets buscitaMax, which replaces the
            ' instantaneous value with a row of "N".
            If (reply(0) And 32) <> 0 Then
                pnlMax.BackColor = Color.Red
                buscitaMax = True
            Else
                pnlMax.BackColor = Color.DarkGray
                buscitaMax = False
            End If

            pBarReading.Value = 60


            ' digits unità  di vis

            reply = mRtu.Read_Holding_Registers(7, 1)
            ' In register 7, bits 8..11 give the decimals of the instantaneous value and the low
            ' nibble gives those of the totaliser. For example, 515 (&H0203) gives decFlow 2 and
            ' decscale 3.
            Dim decFlow As Integer = (reply(0) And 3840) \ 256  'visPrec
            Dim decscale As Integer = reply(0) And 15


            reply = mRtu.Read_Holding_Registers(39, 1)

            Dim flowDecMax As Integer
            Dim flowDecMin As Integer
            ' If any of bits 8..11 of register 39 is set, fixed widths of 4 and 7 are used.
            ' Otherwise the low byte sets both widths. btnSetTot_Click uses 7 for the same case.
            If (reply(0) And 3840) <> 0 Then
                flowDecMax = 4
                flowDecMin = 7
            Else
                flowDecMax = reply(0) Mod 256
                flowDecMin = flowDecMax
            End If
            ' Bits 12..13 give dispAttivo 0..3. 0 shows both measures, 1 shows only the
            ' instantaneous one, and 2 or 3 show only the totaliser. btnSetTot is enabled whenever
            ' the totaliser is shown.
            Dim dispAttivo = (reply(0) And (4096 + 8192)) \ 4096
            If dispAttivo = 0 Then
                pboxMisuraIstantanea.Visible = True
                txtMisuraIstantanea.Visible = True
                rtxtIst.Visible = True
                pBoxMisuraTot.Visible = True
                txtMisuraTot.Visible = True
                rtxtTot.Visible = True
                btnSetTot.Enabled = True

            ElseIf dispAttivo = 1 Then
                pboxMisuraIstantanea.Visible = True
                txtMisuraIstantanea.Visible = True
                rtxtIst.Visible = True
                pBoxMisuraTot.Visible = False
                txtMisuraTot.Visible = False
                rtxtTot.Visible = False
                btnSetTot.Enabled = False

            Else
                pboxMisuraIstantanea.Visible = False
                txtMisuraIstantanea.Visible = False
                rtxtIst.Visible = False
                pBoxMisuraTot.Visible = True
                txtMisuraTot.Visible = True
                rtxtTot.Visible = True
                btnSetTot.Enabled = True
            End If


            ' misura istantanea
            reply = mRtu.Read_Holding_Registers(41, 2)
            Dim valoreIstantaneo As Int64 = getLong(reply, 0)
            ' For example, a valoreIstantaneo of 12345 with decFlow 2 shows as 123.45.
            Dim misuraIstantanea As Double = valoreIstantaneo / (10 ^ decFlow)



            ' var indipendenti dallo schema
            Dim misuraTotalizzatore As Double
            Dim formatStr As String
            ' Builds a fixed-decimal format: decFlow 2 gives "{0:0.00}" and decFlow 0 gives
            ' "{0:0}".
            formatStr = "{0:0"

            If decFlow > 0 Then
                formatStr = formatStr & "."
                For i As Integer = 1 To decFlow
                    formatStr = formatStr & "0"
                Next
                formatStr = formatStr & "}"
            Else
                formatStr = formatStr & "}"
            End If

            ' Checked in order: buscitaMin, then buscitaMax, then buscitaUnder, then the numeric
            ' value. ripetiChar repeats the letter flowDecMax times, so 4 gives "NNNN".
            If buscitaMin Then
                txtMisuraIstantanea.Text = "bUrn"
            ElseIf buscitaMax Then
                txtMisuraIstantanea.Text = ripetiChar("N", flowDecMax)
            ElseIf buscitaUnder Then
                txtMisuraIstantanea.Text = ripetiChar("U", flowDecMax)
            Else
                txtMisuraIstantanea.Text = String.Format(formatStr, misuraIstantanea)
            End If

            Dim formatFreq = "{0:0.00}"
            txtEng1.Visible = True
            txtEng2.Visible = False
            reply = mRtu.Read_Holding_Registers(45, 2)
            ' getFloat reads registers 45..46 as a floating value, shown with two decimals and
            ' "Hz".
            txtEng1.Text = String.Format(formatFreq, getFloat(reply, 0)) & " Hz"

            pBarReading.Value = 80

            reply = mRtu.Read_Holding_Registers(43, 2)
            ' Registers 43..44 hold the totaliser as an integer count. Dividing by 10 ^ decscale
            ' places the decimal point, so 12345 with decscale 2 gives 123.45.
            misuraTotalizzatore = getLong(reply, 0) / (10 ^ decscale)


            ' The integer part is zero-padded to flowDecMin - decscale digits. For example,
            ' flowDecMin 7 and decscale 2 give "{0:00000.00}", so 12.5 shows as "00012.50". When
            ' flowDecMin is not above decscale, the loop adds no integer digit.
            formatStr = "{0:"
            For i As Integer = 1 To flowDecMin - decscale
                formatStr = formatStr & "0"
            Next
            If decscale > 0 Then
                formatStr = formatStr & "."
                For i As Integer = 1 To decscale
                    formatStr = formatStr & "0"
                Next
                formatStr = formatStr & "}"
            Else
                formatStr = formatStr & "}"
            End If
            txtMisuraTot.Text = String.Format(formatStr, misuraTotalizzatore)

            pBarReading.Value = 100

            Dim pFlow, percent As Single
            If buscitaUnder Then
                pFlow = 0
                percent = 0
            Else
                ' Position of valoreIstantaneo between the min and max read from registers 19..22.
                ' For example, min 0, max 1000 and valoreIstantaneo 250 give 25. It is left
                ' unclamped here; the bar and each output clamp it on their own.
                percent = ((valoreIstantaneo - intValFlowMin) * 100) / (intValFlowMax - intValFlowMin)
                If valoreIstantaneo < intValFlowMin Then
                    pFlow = 0
                ElseIf valoreIstantaneo > intValFlowMax Then
                    pFlow = 100
                Else
                    pFlow = percent
                End If
            End If

            ' With buscitaMin, the bar is forced to 0 or 100 by ctrError; otherwise it shows the
            ' clamped pFlow.
            If buscitaMin Then
                If ctrError Then
                    pbarUscita.Value = 0
                Else
                    pbarUscita.Value = 100
                End If
            Else
                pbarUscita.Value = pFlow
            End If

            'out A
            If (tipoUscita = 1) Then
                ' Volts scale percent to 0..10 V, then clamp to 0..11.9. Percent 25 gives 2.5 V,
                ' and percent 130 gives 13, shown as 11.9.
                gBoxUscita.Enabled = True
                gBoxUscita.Visible = True
                txtUscitaUnitaMisura.Text = "V"
                Dim volt As Single = percent / 100 * 10
                If volt > 11.9 Then
                    volt = 11.9
                ElseIf volt < 0 Then
                    volt = 0
                End If
                If buscitaMin Then
                    If ctrError Then
                        volt = 0
                    Else
                        volt = 11.9
                    End If
                End If
                txtUscitaValore.Text = String.Format("{0:0.0}", volt)
            ElseIf (tipoUscita = 2) Then
                gBoxUscita.Enabled = True
                gBoxUscita.Visible = True
                txtUscitaUnitaMisura.Text = "mA"
                ' 4..20 mA scales percent as percent / 100 * 16 + 4, clamped to 4..24.1. Percent
                ' 25 gives 8 mA, and percent -10 gives 2.4, shown as 4.
                Dim Ma2 As Single = percent / 100 * 16 + 4
                If Ma2 > 24.1 Then
                    Ma2 = 24.1
                ElseIf Ma2 < 4 Then
                    Ma2 = 4
                End If
                If buscitaMin Then
                    If ctrError Then
                        Ma2 = 4
                    Else
                        Ma2 = 24.1
                    End If
                End If
                txtUscitaValore.Text = String.Format("{0:0.0}", Ma2)
            ElseIf (tipoUscita = 3) Then
                gBoxUscita.Enabled = True
                gBoxUscita.Visible = True
                txtUscitaUnitaMisura.Text = "mA"
                ' 0..20 mA scales percent as percent / 100 * 20, clamped to 0..24.1. Percent 25
                ' gives 5 mA.
                Dim Ma2 As Single = percent / 100 * 20
                If Ma2 > 24.1 Then
                    Ma2 = 24.1
                ElseIf Ma2 < 0 Then
                    Ma2 = 0
                End If
                If buscitaMin Then
                    If ctrError Then
                        Ma2 = 0
                    Else
                        Ma2 = 24.1
                    End If
                End If
                txtUscitaValore.Text = String.Format("{0:0.0}", Ma2)
            Else
                gBoxUscita.Enabled = False
                gBoxUscita.Visible = False
            End If


            ' The port is closed at the end of each tick, so the button handlers can open it
            ' between ticks.
            mCom.Serial_Close()


        Catch ex As Exception
            If mCom.Serial_isOpen() Then mCom.Serial_Close()

        End Try

    End Sub
    Private Function convF(c As Single) As Single
        ' Celsius to Fahrenheit; for example, 20 gives 68.
        Return c * 9.0 / 5 + 32
    End Function

    ''' <summary>
    ''' Returns s repeated n times, or an empty result when n is 0 or less. There is no declared
    ''' return type, so the value comes back as Object.
    ''' </summary>
    Private Function ripetiChar(s As String, n As Integer)
        Dim r As String = ""
        For i = 1 To n
            r = r & s
        Next
        Return r
    End Function
    Private Sub EsciToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EsciToolStripMenuItem.Click, ToolStripMenuItem2.Click
        Close()
    End Sub

    Private Sub Procedura_guidata_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Both exit menu items go through Close, so they also need the user's confirmation before
        ' the form closes.
        If Not visualizzaConfermaMsg(My.Resources.FinePrg) Then e.Cancel = True
    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HelpToolStripMenuItem.Click, ToolStripMenuItem5.Click
        showHelp()
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ' The working folder is read from the INI file, offered as the dialog's start path, and
        ' written back only when the user confirms with OK.
        wkdir = INI_LEGGI(pathFileIni, sezGenerale, keyWkDir, "")
        Dim scegliCartella As New FolderBrowserDialog
        scegliCartella.Description = My.Resources.WorkDir
        scegliCartella.SelectedPath = wkdir
        If scegliCartella.ShowDialog = Windows.Forms.DialogResult.OK Then
            wkdir = scegliCartella.SelectedPath()
            INI_SCRIVI(pathFileIni, sezGenerale, keyWkDir, wkdir)
        End If
    End Sub

    Private Sub cmbFiltro_SelectedIndexChanged(sender As Object, e As EventArgs)
        setStato4()
    End Sub

    Private Sub setStato4()
    End Sub

    Private Sub filter_ValueChanged(sender As Object, e As EventArgs)
        setStato4()
    End Sub

    Private Sub cmbAllarmeOn1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAllarmeOn1.SelectedIndexChanged
        SetStatoConfigAllarme1()
    End Sub

    Private Sub cmbAllarme2on_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAllarme2on.SelectedIndexChanged
        SetStatoConfigAllarme2()
    End Sub

    Private Sub cmbUscitaOn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUscitaOn.SelectedIndexChanged
        SetStatoConfigUscita()
    End Sub

    Private Sub numLO_T_ValueChanged(sender As Object, e As EventArgs) Handles numLO_T.ValueChanged
        checkLoHiT()
    End Sub

    Private Sub numHI_T_ValueChanged(sender As Object, e As EventArgs) Handles numHI_T.ValueChanged
        checkLoHiT()
    End Sub

    Private Sub numUscitaMin_ValueChanged(sender As Object, e As EventArgs) Handles numUscitaMin.ValueChanged
        checkLoHiT()
    End Sub

    Private Sub numUscitaMax_ValueChanged(sender As Object, e As EventArgs) Handles numUscitaMax.ValueChanged
        checkLoHiT()
    End Sub

    ''' <summary>
    ''' Fits the line through (numLO_T, numUscitaMin) and (numHI_T, numUscitaMax), then inverts it
    ''' at the output limits numUscitaMax.Minimum and Maximum to get the matching temperatures. For
    ''' example, outputs 4..20 over 0..100 give m = 0.16 and q = 4. Output limits 0 and 24 then give
    ''' -25 and 125. The results are kept only when both fall within the temperature controls'
    ''' ranges; any invalid case calls resetT.
    ''' </summary>
    Private Sub checkLoHiT()
        Dim imax As Double = numUscitaMax.Value
        Dim imin As Double = numUscitaMin.Value
        If imax <= imin Then
            resetT()
            Exit Sub
        End If
        Dim tmax As Double = numHI_T.Value
        Dim tmin As Double = numLO_T.Value
        If tmax <= tmin Then
            resetT()
            Exit Sub
        End If
        Dim m = (imax - imin) / (tmax - tmin)
        Dim q = imax - (m * tmax)
        Dim lo_t_test As Double = (numUscitaMax.Minimum - q) / m
        Dim hi_t_test As Double = (numUscitaMax.Maximum - q) / m

        'controlla range
        If (lo_t_test >= numLO_T.Minimum And lo_t_test <= numLO_T.Maximum) AndAlso (hi_t_test >= numHI_T.Minimum And hi_t_test <= numHI_T.Maximum) Then
            newHI_T_S311A = hi_t_test
            newLO_T_S311A = lo_t_test
            Exit Sub
        End If
        resetT()
    End Sub

    ''' <summary>
    ''' Restores the stored temperatures and widens the output limits to the full range. Setting
    ''' these values raises the ValueChanged handlers, which call checkLoHiT again.
    ''' </summary>
    Private Sub resetT()
        numLO_T.Value = LO_T_S311A
        numHI_T.Value = HI_T_S311A
        numUscitaMax.Value = numUscitaMax.Maximum
        numUscitaMin.Value = numUscitaMin.Minimum
    End Sub

    Private Sub cmbModBusSlaveOnOff_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbModBusSlaveOnOff.SelectedIndexChanged
        ' Index 0 disables the Modbus slave group. receiveModbus sets index 0, and btnReset_Click
        ' sets 1 only while sendModbus runs.
        If cmbModBusSlaveOnOff.SelectedIndex = 0 Then
            gboxModbus.Enabled = False
        Else
            gboxModbus.Enabled = True
        End If
    End Sub

    Private Sub Lo_E_ValueChanged(sender As Object, e As EventArgs)
        checkLOHIE()
    End Sub

    Private Sub Lo_D_ValueChanged(sender As Object, e As EventArgs)
        checkLOHID()
    End Sub

    Private Sub Hi_E_ValueChanged(sender As Object, e As EventArgs)
        checkLOHIE()
    End Sub

    Private Sub Hi_D_ValueChanged(sender As Object, e As EventArgs)
        checkLOHID()
    End Sub

    Private Sub checkLOHIE()
    End Sub

    Private Sub checkLOHID()
    End Sub


    Private Sub btnReset_Click(sender As System.Object, e As System.EventArgs) Handles btnReset.Click
        Try
            ' Polling is stopped so it does not use the port during the reset. It is restarted when
            ' the reset is cancelled and on the error path, not after a reset.
            Timer4.Stop()
            If visualizzaConfermaMsg(My.Resources.Factory) Then
                ' Defaults are loaded from file and sent with the slave switch at index 1, then
                ' the switch goes back to 0. After a reset the wizard returns to the connection
                ' state with navigation disabled, as Timer4_Tick does when checkConnected fails.
                loadCfgDefFromFile()
                cmbModBusSlaveOnOff.SelectedIndex = 1
                sendModbus(pBarReading, False)
                cmbModBusSlaveOnOff.SelectedIndex = 0
                visualizzaMsg(My.Resources.ResetOk)
                visualizzaMsg(My.Resources.CambioParModbus)
                txtStato.Text = My.Resources.StNonConnesso
                stato = EnumStato.Connessione
                btnAvanti.Enabled = False
                btnIndietro.Enabled = False
                nuovaTab()
                Exit Sub
            End If
            Timer4.Start()

        Catch ex As Exception
            If mCom.Serial_isOpen() Then mCom.Serial_Close()
            visualizzaMsgErrore(My.Resources.ResetErr, ex)
            Timer4.Start()
        End Try
    End Sub

    ''' <summary>
    ''' Polling stops while the totaliser is read and rewritten. Timer4 restarts on both the success
    ''' and the error path, whether or not the dialog was confirmed.
    ''' </summary>
    Private Sub btnSetTot_Click(sender As System.Object, e As System.EventArgs) Handles btnSetTot.Click

        Try
            Timer4.Stop()
            If mCom.Serial_isOpen() Then mCom.Serial_Close()
            Dim baud As String = cmbModbusBaud.Items(cmbModbusBaud.SelectedIndex)
            baud = baud.Substring(0, baud.IndexOf(" "))
            Dim par As System.IO.Ports.Parity
            If (cmbModbusParity.SelectedIndex = 0) Then
                par = System.IO.Ports.Parity.None
            ElseIf (cmbModbusParity.SelectedIndex = 1) Then
                par = System.IO.Ports.Parity.Even
            Else
                par = System.IO.Ports.Parity.Odd
            End If

            mCom.Serial_Open(cmbModbusCom.Items(cmbModbusCom.SelectedIndex), baud, par, 8, System.IO.Ports.StopBits.One, 300, System.IO.Ports.Handshake.None)
            mRtu.Modbus_setSerial(mCom)
            mRtu.nRetry = 3
            mRtu.Address = numModbusAddr.Value
            mRtu.Timeout = 300


            ' The empty array is replaced by the result of each read below.
            Dim reply(-1) As Integer

            'acquisizione totalizzatore
            reply = mRtu.Read_Holding_Registers(43, 2)

            Dim totLong As Int64 = getLong(reply, 0)
            'determina digit visualizzati
            reply = mRtu.Read_Holding_Registers(39, 1)
            Dim flowDecMax As Integer
            ' Bits 8..11 of register 39 give a fixed width of 7 here; otherwise the low byte sets
            ' the digit count passed to the dialog.
            If (reply(0) And 3840) <> 0 Then
                flowDecMax = 7
            Else
                flowDecMax = reply(0) Mod 256
            End If

            reply = mRtu.Read_Holding_Registers(7, 1)
            Dim decscale As Integer = reply(0) And 15

            'lettura valori da inviare
            Dim frmtot As New frmSetTotalizzatore(flowDecMax, totLong, decscale)

            If frmtot.ShowDialog() = Windows.Forms.DialogResult.OK Then
                reply = New Integer() {0, 0}
                ' The entered value is scaled back to an integer count, with 10 ^ decscale
                ' converting the product to Double. For example, 12.5 with decscale 2 gives 1250,
                ' stored as {0, 1250} in registers 43..44.
                setLong(reply, 0, frmtot.numTotValint.Value * (10 ^ decscale))
                mRtu.Write_Multiple_Register(43, 2, reply)
                visualizzaMsg(My.Resources.SetTotOk)
            End If

            mCom.Serial_Close()
            Timer4.Start()

        Catch ex As Exception
            If mCom.Serial_isOpen() Then mCom.Serial_Close()
            visualizzaMsgErrore(My.Resources.SetTotErr, ex)
            Timer4.Start()
        End Try
    End Sub

    Private Sub cmbTempGuasto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTempGuasto.SelectedIndexChanged
    End Sub

    Private Sub cmbVisNumMisure_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbVisNumMisure.SelectedIndexChanged
    End Sub

    Private Sub cmbAllarme1Action_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAllarme1Action.SelectedIndexChanged

    End Sub

    Private Sub cmbAllarme2action_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAllarme2action.SelectedIndexChanged

    End Sub
End Class
