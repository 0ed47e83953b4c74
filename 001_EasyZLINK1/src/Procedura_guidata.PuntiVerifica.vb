' Drives several pages of a wizard form that talks to a device over serial Modbus RTU. A
' timer-driven port scan moves to the firmware update page when a device answers. A test page
' polls diagnostic registers and shows per-point read and write failures, and editors change,
' reorder and remove the digital and analog points. The arrays digitali and analogiche, with their
' counts numDigitali and numAnalogiche, are shared by the editors, initStat and the polling code,
' so status-list rows must follow array order. Names and device numbers are packed into integer
' registers by insertItemNome and unpacked by getNome, and every page change sets stato before
' calling nuovaTab.
Imports System.IO
Partial Public Class Procedura_guidata
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One step of the automatic port scan, testing the port at ricautIndCom. The timer is stopped
    ''' first so a slow check cannot overlap the next tick, and it is restarted only when another
    ''' port remains.
    ''' </summary>
    Private Sub Timer7_Tick(sender As System.Object, e As System.EventArgs) Handles Timer7.Tick
        Timer7.Stop()
        ' Progress is the attempt count over ra_total, which must be nonzero here. With ra_tent 3
        ' and ra_total 12 the bar shows 300 / 12 = 25, and ra_tent grows by one per tick.
        pBarRicercaAut.Value = ra_tent * 100 / ra_total
        ra_tent += 1

        'Provo se il dispositivo corrent è connesso
        If Not checkConnected_C51(ricautComs(ricautIndCom)) Then
            ' A port that fails the normal check is still accepted if the device is found in
            ' bootloader mode. Then updateBLon is set and the version box shows the bootloader
            ' text instead of a firmware version.
            If checkC51_in_bootloadermode(ricautComs(ricautIndCom)) Then
                'C51 connesso in bootloader mode!
                cmbModbusCom.Items.Clear()
                ' The scanned port list is copied into the combo and the answering port selected,
                ' because the Modbus calls below open the port named by cmbModbusCom.
                cmbModbusCom.Items.AddRange(ricautComs)
                cmbModbusCom.SelectedIndex = ricautIndCom


                updateBLon = True
                stato = StatiWizard.UPDATEFW
                btnIndietro.Enabled = True
                btnAvanti.Enabled = True
                btnSelectFWUpdate.Enabled = True
                btnSendUpdateFw.Enabled = False
                txtFwCode.Visible = False
                lblFwCode.Visible = False
                txtFWVersion.Text = String.Format("{0}", My.Resources.Resources.bootloader)
                txtFwCode.Text = ""
                barUpdate.Visible = False
                stopUpdate.Visible = False


                'C51 connesso in bootloader mode!
                nuovaTab()
                visualizzaMsg(My.Resources.Resources.ConnessoaZ)
                showStatoConnesso()
            Else
                ' Neither check matched, so move to the next port. After the last one the wizard
                ' returns to the main menu with Avanti disabled.
                ricautIndCom += 1
                If ricautIndCom = ricautComs.Length Then
                    visualizzaMsg(My.Resources.Resources.NonTrovatoZ)
                    txtStato.Text = My.Resources.Resources.StNonConnesso
                    stato = StatiWizard.MAINMENU
                    nuovaTab()
                    btnIndietro.Enabled = True
                    btnAvanti.Enabled = False
                Else
                    ' ra_index is reset so the next port starts again from the first entry.
                    ra_index = 0
                    Timer7.Start()
                End If
            End If
            ' Every failing branch returns here, so the code below runs only for a port that
            ' passed the normal check.
            Exit Sub
        End If
        Timer2.Stop()


        'Il dispositivo risponde: dispositivo trovato!
        cmbModbusCom.Items.Clear()
        cmbModbusCom.Items.AddRange(ricautComs)
        cmbModbusCom.SelectedIndex = ricautIndCom


        ' Same page setup as the bootloader branch, except that updateBLon is False and the
        ' version box shows fw.
        updateBLon = False
        stato = StatiWizard.UPDATEFW
        btnIndietro.Enabled = True
        btnAvanti.Enabled = True
        btnSelectFWUpdate.Enabled = True
        btnSendUpdateFw.Enabled = False
        txtFwCode.Visible = False
        lblFwCode.Visible = False
        txtFWVersion.Text = String.Format("{0}", fw)
        txtFwCode.Text = ""
        barUpdate.Visible = False
        stopUpdate.Visible = False

        'Dispositivo Trovato!
        nuovaTab()
        visualizzaMsg(My.Resources.Resources.ConnessoaZ)
        showStatoConnesso()
    End Sub


    Private Sub caricaModuliDigitaliSrg()
        Dim filename As String = Path.Combine(Path.GetDirectoryName(inifile), "digsrg.txt")

        ' The list is cleared before reading, so a missing file leaves it empty.
        moduliDigitaliSrg.Clear()
        ' Any error ends the loop silently and keeps only the lines read before it. Errors include
        ' a missing file, a line with fewer than five fields or a non-numeric field.
        Try
            Dim lines As String() = File.ReadAllLines(filename)
            Dim i As Integer
            For i = 1 To lines.Length - 1
                Dim nlines() As String = lines(i).Split(",")
                ' The object is built with three Nothing arguments, and its fields are then filled
                ' from the line.
                Dim d As clsDigitale = New clsDigitale(Nothing, Nothing, Nothing)
                Dim nsrgNome As String = nlines(0)
                Dim ndstNome As String = nlines(1)
                Dim mbtype As Integer = CInt(nlines(2))
                Dim mbreg As Integer = CInt(nlines(3))
                Dim mbbit As Integer = CInt(nlines(4))

                d.srgNome = nsrgNome
                d.dstNome = ndstNome
                d.srgMBtype = mbtype
                d.srgMBreg = mbreg
                d.srgMBbit = mbbit

                moduliDigitaliSrg.Add(d)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub caricaModuliDigitaliDst()
        ' Same format and error handling as caricaModuliDigitaliSrg but reading digdst.txt; the
        ' values are stored in the same srg-prefixed fields.
        Dim filename As String = Path.Combine(Path.GetDirectoryName(inifile), "digdst.txt")

        moduliDigitaliDst.Clear()
        Try
            Dim lines As String() = File.ReadAllLines(filename)
            Dim i As Integer
            For i = 1 To lines.Length - 1
                Dim nlines() As String = lines(i).Split(",")
                Dim d As clsDigitale = New clsDigitale(Nothing, Nothing, Nothing)
                Dim nsrgNome As String = nlines(0)
                Dim ndstNome As String = nlines(1)
                Dim mbtype As Integer = CInt(nlines(2))
                Dim mbreg As Integer = CInt(nlines(3))
                Dim mbbit As Integer = CInt(nlines(4))

                d.srgNome = nsrgNome
                d.dstNome = ndstNome
                d.srgMBtype = mbtype
                d.srgMBreg = mbreg
                d.srgMBbit = mbbit

                moduliDigitaliDst.Add(d)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub caricaModuliAnalogicaSrg()
        ' Analog loader reading anasrg.txt. It uses four fields per line (name, destination name,
        ' type, register), skips the header line and stops quietly on any error.
        Dim filename As String = Path.Combine(Path.GetDirectoryName(inifile), "anasrg.txt")

        moduliAnalogicaSrg.Clear()
        Try
            Dim lines As String() = File.ReadAllLines(filename)
            Dim i As Integer
            For i = 1 To lines.Length - 1
                Dim nlines() As String = lines(i).Split(",")
                Dim a As clsAnalogica = New clsAnalogica(Nothing, Nothing, Nothing)
                Dim nsrgNome As String = nlines(0)
                Dim ndstNome As String = nlines(1)
                Dim mbtype As Integer = CInt(nlines(2))
                Dim mbreg As Integer = CInt(nlines(3))

                a.srgNome = nsrgNome
                a.dstNome = ndstNome
                a.srgMBtype = mbtype
                a.srgMBreg = mbreg

                moduliAnalogicaSrg.Add(a)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub caricaModuliAnalogicaDst()
        ' Reads anadst.txt with the same four-field format as caricaModuliAnalogicaSrg, filling
        ' moduliAnalogicaDst.
        Dim filename As String = Path.Combine(Path.GetDirectoryName(inifile), "anadst.txt")

        moduliAnalogicaDst.Clear()
        Try
            Dim lines As String() = File.ReadAllLines(filename)
            Dim i As Integer
            For i = 1 To lines.Length - 1
                Dim nlines() As String = lines(i).Split(",")
                Dim a As clsAnalogica = New clsAnalogica(Nothing, Nothing, Nothing)
                Dim nsrgNome As String = nlines(0)
                Dim ndstNome As String = nlines(1)
                Dim mbtype As Integer = CInt(nlines(2))
                Dim mbreg As Integer = CInt(nlines(3))

                a.srgNome = nsrgNome
                a.dstNome = ndstNome
                a.srgMBtype = mbtype
                a.srgMBreg = mbreg

                moduliAnalogicaDst.Add(a)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbFunzionamento_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbFunzionamento.SelectedIndexChanged
        ' When cmbFunzEnabled is False, cmbFunzionamento can change without the role list being
        ' rebuilt.
        If cmbFunzEnabled Then
            ' Items.Clear in the init routines drops the selection, so the chosen index is saved
            ' and put back. Both lists have two entries, so index 0 or 1 keeps its position in the
            ' new mode, and -1 stays unselected.
            Dim selezione As Integer = ComboBoxTipoMSSL.SelectedIndex
            If cmbFunzionamento.SelectedIndex = 0 Then
                'Bridge
                cmbFunzInitBridge()
            Else
                'REmoto!
                cmbFunzInitRemote()
            End If
            ComboBoxTipoMSSL.SelectedIndex = selezione
        End If
    End Sub

    Private Sub cmbFunzInitBridge()
        ' Rebuilds the two-entry role list and swaps the explanation text and picture for bridge
        ' mode.
        ComboBoxTipoMSSL.Items.Clear()
        ComboBoxTipoMSSL.Items.Add(My.Resources.Resources.bridgeMaster)
        ComboBoxTipoMSSL.Items.Add(My.Resources.Resources.bridgeSlave)
        lblModoFunzionamento.Text = My.Resources.Resources.funzBridge
        PictureBoxSpiegazione.Image = My.Resources.bridge1
    End Sub

    Private Sub cmbFunzInitRemote()
        ' Remote counterpart of cmbFunzInitBridge, with the same two-entry layout so a saved index
        ' stays valid.
        ComboBoxTipoMSSL.Items.Clear()
        ComboBoxTipoMSSL.Items.Add(My.Resources.Resources.remoteMaster)
        ComboBoxTipoMSSL.Items.Add(My.Resources.Resources.remoteSlave)
        lblModoFunzionamento.Text = My.Resources.Resources.funzRemote
        PictureBoxSpiegazione.Image = My.Resources.remote1
    End Sub

    Private Sub btnStartConfigurazione_Click(sender As System.Object, e As System.EventArgs) Handles btnStartConfigurazione.Click
        stato = StatiWizard.CONFIGURAZIONE
        btnAvanti.Enabled = True
        btnIndietro.Enabled = True
        nuovaTab()
        ' Preselects the second entry of the model list when the configuration page opens.
        ComboBoxModel.SelectedIndex = 1
    End Sub

    Private Sub btnStartTest_Click(sender As System.Object, e As System.EventArgs) Handles btnStartTest.Click
        stato = StatiWizard.VERIFICA
        btnAvanti.Enabled = True
        btnIndietro.Enabled = True
        nuovaTab()
    End Sub

    ''' <summary>
    ''' Packs a source and a destination device number with their names into v. The source takes
    ''' v(0) to v(8) and the destination v(9) to v(17), so v needs at least 18 elements.
    ''' </summary>
    Private Sub buildNome(srgDisp As Integer, ByRef srgNome As String, dstDisp As Integer, ByRef dstNome As String, ByRef v() As Integer)
        insertItemNome(srgDisp, srgNome, v, 0)
        insertItemNome(dstDisp, dstNome, v, 9)
    End Sub

    ''' <summary>
    ''' The register at offset holds the device number in its high byte and the first character in
    ''' its low byte. Later characters go two per register, high byte first, up to 16 characters in
    ''' nine registers. A device number above 255 is stored as 0, and characters past 16 are
    ''' dropped.
    ''' </summary>
    Private Sub insertItemNome(srgDisp As Integer, ByRef srgNome As String, ByRef v() As Integer, offset As Integer)
        If srgDisp > 255 Then
            srgDisp = 0
        End If
        ' Example: device 3 with name "ABC" gives v(offset) = 3 * 256 + 65 = 833 and v(offset+1) =
        ' 66 * 256 + 67 = 16963. The loop then writes 0 to v(offset+2) before stopping.
        v(offset) = srgDisp * 256
        Dim x As Integer = 0
        'srgNome locale che interviene nel buildin di una singola analogica o digitale alla volta
        For i = 1 To 16
            If i <= srgNome.Length Then
                If x = 0 Then
                    v(offset) += Asc(srgNome(i - 1))
                Else
                    ' For character i after the first, x is i - 1. Odd x starts register offset +
                    ' 1 + (i - 1) \ 2 with a high byte, and even x adds the low byte to register
                    ' offset + (i - 1) \ 2, which is that same register.
                    If (x - 1) Mod 2 = 0 Then
                        v(offset + 1 + (i - 1) \ 2) = Asc(srgNome(i - 1)) * 256
                    Else
                        v(offset + ((i - 1) \ 2)) += Asc(srgNome(i - 1))
                    End If
                End If
            Else
                ' Past the end of the name, a zero goes in the next byte position so getNome stops
                ' there. When that position is a low byte, adding 0 keeps the low byte already
                ' zeroed, and registers after it are left as they were.
                If x = 0 Then
                    v(offset) += 0
                Else
                    If (x - 1) Mod 2 = 0 Then
                        v(offset + 1 + (i - 1) \ 2) = 0
                    Else
                        v(offset + ((i - 1) \ 2)) += 0
                    End If
                End If
                Exit For
            End If
            x += 1
        Next
    End Sub

    Private Sub setNomeDigitale(ByRef v() As Integer, ByRef c As clsDigitale)
        ' Reverses buildNome: the source device and name come from v(0) onward and the destination
        ' from v(9) onward.
        c.srgDispositivo = getDisp(v, 0)
        c.srgNome = getNome(v, 0)

        c.dstDispositivo = getDisp(v, 9)
        c.dstNome = getNome(v, 9)
    End Sub

    Private Sub setNomeAnalogica(ByRef v() As Integer, ByRef c As clsAnalogica)
        c.srgDispositivo = getDisp(v, 0)
        c.srgNome = getNome(v, 0)

        c.dstDispositivo = getDisp(v, 9)
        c.dstNome = getNome(v, 9)
    End Sub

    Private Function getDisp(ByRef v() As Integer, offset As Integer) As Integer
        ' The device number is the high byte of the first register; 833 gives 3.
        Return v(offset) \ 256
    End Function

    Private Function getNome(ByRef v() As Integer, offset As Integer) As String
        ' Reads characters in the order insertItemNome wrote them and stops at the first zero byte
        ' or after 16 characters.
        Dim s As String = ""
        Dim x As Integer = 0
        Dim val As Integer
        For i = 1 To 16
            If x = 0 Then
                ' For 833 the low byte 65 gives "A". Then v(1) = 16963 gives 66 from its high byte
                ' and 67 from its low byte, and the zero high byte of v(2) ends the name as "ABC".
                val = v(offset) Mod 256
                If val <> 0 Then
                    s = s & Chr(val)
                Else
                    Return s
                End If
            Else
                If (x - 1) Mod 2 = 0 Then
                    val = v(offset + 1 + (((i - 1) \ 2))) \ 256
                Else
                    val = v(offset + (((i - 1) \ 2))) Mod 256
                End If
                If val <> 0 Then
                    s = s & Chr(val)
                Else
                    Return s
                End If
            End If
            x += 1
        Next
        Return s
    End Function

    Private Sub startRicercaTest()
        ' Starts a scan at address 1 with baud and parity indexes at 0.
        ricautAddr = 1
        ricautBaud = 0
        ricautParity = 0

        ' Ports are sorted and then reversed, so names are tried in descending text order; this
        ' compares strings, so COM2 is tried before COM10.
        ricautComs = mCom.Get_Serial()

        'Effettua ordinamento e inversinoe
        Array.Sort(ricautComs)
        Array.Reverse(ricautComs)


        ' With no serial ports nothing starts and no message is shown.
        If ricautComs.Length > 0 Then
            'ricerca su più porte
            ricautIndCom = 0

            ra_index = 0
            ra_newAddr = False
            'Ho bisogno di numero totale indirizzi

            Dim val As Integer = 0
            ' Each ra_values row is read as two comma-separated fields followed by a range
            ' "first-last", and the range sizes are summed. A row ending in "1-5" adds 5, and with
            ' two ports ra_total becomes 10.
            For i = 0 To ra_values.Length - 1
                Dim row As String = ra_values(i)
                row = row.Substring(row.IndexOf(",") + 1)
                row = row.Substring(row.IndexOf(",") + 1)
                Dim el1 As String = row.Substring(0, row.IndexOf("-"))
                Dim el2 As String = row.Substring(row.IndexOf("-") + 1)

                val += CInt(el2) - CInt(el1) + 1
            Next
            ra_total = ricautComs.Length * val
            ' ra_tent starts at 1, so the first progress update shows 1 / ra_total.
            ra_tent = 1
            Timer4.Start()
        Else
        End If
    End Sub

    Private Sub Timer8_Tick(sender As System.Object, e As System.EventArgs) Handles Timer8.Tick
        ' The timer is stopped while the blocking read runs and restarted afterwards, even when
        ' the read fails. Polling therefore continues without overlapping ticks.
        Timer8.Stop()
        receiveModbusTest()
        Timer8.Start()
    End Sub
    Private Function receiveModbusTest() As Boolean
        Try
            ' Any open port is closed and reopened on the port chosen in cmbModbusCom with fixed
            ' settings: 9600 baud, no parity, 8 data bits and two stop bits. It talks to slave
            ' address 1 with three retries.
            If mCom.Serial_isOpen Then
                mCom.Serial_Close()
            End If
            mCom.Serial_Open(cmbModbusCom.Items(cmbModbusCom.SelectedIndex), 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.Two, 500, IO.Ports.Handshake.None)
            mRtu.Modbus_setSerial(mCom)
            mRtu.nRetry = 3
            mRtu.Address = 1
            mRtu.Timeout = 1000
            Dim v() As Integer
            pBarReading.Value = 5
            ' The 11 registers read from address 200 are used like this: v(0) is the read-failure
            ' counter, v(1) is the write-failure counter, and v(2) onward are the per-point status
            ' bits (positions 0-69: 20 digital and 50 analog).
            v = mRtu.Read_Holding_Registers(200, 11)
            ' An empty result counts as a failed read and goes to rcvModbusError with no
            ' exception.
            If v.Length = 0 Then
                rcvModbusError(Nothing)
                Return False
            End If
            pBarReading.Value = 50

            txtTestCntFailRead.Text = String.Format("{0}", v(0))
            txtTestCntFailWrite.Text = String.Format("{0}", v(1))
            Dim cnt As Integer = 0

            ' Each status register carries eight points with two bits each. Points 0 to 3 of the
            ' register sit in the high byte and 4 to 7 in the low byte, at bits 2k and 2k+1 within
            ' that byte. The lower bit marks a read failure and the higher bit a write failure.
            For index As Integer = 0 To numDigitali - 1
                Dim bytenumber As Integer = index \ 8
                Dim bytebit As Integer = index Mod 8
                Dim b As Integer = v(2 + bytenumber)

                If bytebit < 4 Then
                    b = b \ 256
                Else
                    b = b Mod 256
                    bytebit = bytebit - 4
                End If

                ' Example: digital index 6 uses v(2), the low byte and bytebit 2, so the mask is 3
                ' << 4 = 48. A low byte of 32 gives o = 2, a write failure only.
                Dim o As Integer = (b) And (3 << (bytebit * 2))
                o = o >> (bytebit * 2)

                If (o And 1) <> 0 Then
                    UcZLINKstatList1.setFailRead(cnt, True)
                Else
                    UcZLINKstatList1.setFailRead(cnt, False)

                End If
                If (o And 2) <> 0 Then
                    UcZLINKstatList1.setFailWrite(cnt, True)

                Else
                    UcZLINKstatList1.setFailWrite(cnt, False)

                End If
                ' cnt runs on through both loops, so status rows are addressed digital first and
                ' then analog, the order in which initStat adds them.
                cnt = cnt + 1
            Next
            pBarReading.Value = 80
            For index As Integer = 0 To numAnalogiche - 1
                ' Analog points follow the 20 digital positions. Analog index 5 is position 25:
                ' register v(5), bytebit 1, high byte, bits 2 and 3.
                Dim bytenumber As Integer = (20 + index) \ 8
                Dim bytebit As Integer = (20 + index) Mod 8
                Dim b As Integer = v(2 + bytenumber)

                If bytebit < 4 Then
                    b = b \ 256
                Else
                    b = b Mod 256
                    bytebit = bytebit - 4
                End If

                Dim o As Integer = (b) And (3 << (bytebit * 2))
                o = o >> (bytebit * 2)

                If (o And 1) <> 0 Then
                    UcZLINKstatList1.setFailRead(cnt, True)
                Else
                    UcZLINKstatList1.setFailRead(cnt, False)

                End If
                If (o And 2) <> 0 Then
                    UcZLINKstatList1.setFailWrite(cnt, True)

                Else
                    UcZLINKstatList1.setFailWrite(cnt, False)

                End If
                cnt = cnt + 1
            Next


            ' The port is closed after a successful read so the next call can reopen it.
            mCom.Serial_Close()
            pBarReading.Value = 100
            Return True
        Catch ex As Exception
            rcvModbusError(ex)
        End Try
        Return False
    End Function

    Private Sub initStat()

        ' Fills the status list in the order receiveModbusTest reports it: all digital points,
        ' then all analog points, with the last argument True for digital and False for analog. It
        ' must run before polling so the row indices exist.
        UcZLINKstatList1.clear()
        For i = 0 To numDigitali - 1
            Dim d As clsDigitale
            d = digitali(i)
            UcZLINKstatList1.AddNext(d.srgNome, d.dstNome, True)
        Next
        For i = 0 To numAnalogiche - 1
            Dim a As clsAnalogica
            a = analogiche(i)
            UcZLINKstatList1.AddNext(a.srgNome, a.dstNome, False)
        Next
    End Sub

    ''' <summary>
    ''' Writes the value 7 to holding register 100 using the same port setup as receiveModbusTest.
    ''' An empty reply is passed to rcvModbusError.
    ''' </summary>
    Private Function sendModbusClearCntFailRead() As Boolean
        Try
            'Scrivi il valore nel registro
            If mCom.Serial_isOpen Then
                mCom.Serial_Close()
            End If
            mCom.Serial_Open(cmbModbusCom.Items(cmbModbusCom.SelectedIndex), 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.Two, 500, IO.Ports.Handshake.None)
            mRtu.Modbus_setSerial(mCom)
            mRtu.nRetry = 3
            mRtu.Address = 1
            mRtu.Timeout = 1000
            Dim b() As Byte = mRtu.Write_Single_Register(100, 7)
            If b.Length = 0 Then
                rcvModbusError(Nothing)
                Return False
            End If
            mCom.Serial_Close()
            Return True
        Catch ex As Exception
            rcvModbusError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same sequence as sendModbusClearCntFailRead but writes 8 to register 100.
    ''' </summary>
    Private Function sendModbusClearCntFailWrite() As Boolean
        Try
            'Scrivi il valore nel registro
            If mCom.Serial_isOpen Then
                mCom.Serial_Close()
            End If
            mCom.Serial_Open(cmbModbusCom.Items(cmbModbusCom.SelectedIndex), 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.Two, 500, IO.Ports.Handshake.None)
            mRtu.Modbus_setSerial(mCom)
            mRtu.nRetry = 3
            mRtu.Address = 1
            mRtu.Timeout = 1000
            Dim b() As Byte = mRtu.Write_Single_Register(100, 8)
            If b.Length = 0 Then
                rcvModbusError(Nothing)
                Return False
            End If
            mCom.Serial_Close()
            Return True
        Catch ex As Exception
            rcvModbusError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The returned result is not checked here; failures are reported inside through
    ''' rcvModbusError.
    ''' </summary>
    Private Sub btnTestAzzeraCntFailRead_Click(sender As System.Object, e As System.EventArgs) Handles btnTestAzzeraCntFailRead.Click
        sendModbusClearCntFailRead()
    End Sub

    Private Sub btnTestAzzeraCntFailWrite_Click(sender As System.Object, e As System.EventArgs) Handles btnTestAzzeraCntFailWrite.Click
        sendModbusClearCntFailWrite()
    End Sub

    Private Sub btnAnaModifica_Click(sender As System.Object, e As System.EventArgs) Handles btnAnaModifica.Click
        ' An index of -1 means nothing is selected, and the click is then ignored.
        Dim index As Integer = UcZLINKlistAnalogiche.getSelected()
        If index <> -1 Then
            ' Three dialogs run in turn (source, destination, scale), and each opens only after
            ' the previous one returned OK. The point is replaced by a new object built from all
            ' three only when every dialog is confirmed, so cancelling at any step leaves it
            ' unchanged.
            Dim provDefinizioni As New frmINOUT(1, False, moduliAnalogicaSrg, My.Resources.Resources.analogicaInput, Me.Location, Me.Size)
            provDefinizioni.initAnaSrg(analogiche(index))
            If provDefinizioni.ShowDialog() = DialogResult.OK Then
                Dim provRegisters As New frmINOUT(1, True, moduliAnalogicaDst, My.Resources.Resources.analogicaOutput, Me.Location, Me.Size)
                provRegisters.initAnaDst(analogiche(index))
                If provRegisters.ShowDialog() = DialogResult.OK Then
                    Dim provScala As New frmScala(Me.Location, Me.Size)
                    provScala.init(analogiche(index))
                    If provScala.ShowDialog() = DialogResult.OK Then
                        Dim n As clsAnalogica = New clsAnalogica(provDefinizioni, provRegisters, provScala)
                        analogiche(index) = n
                        UcZLINKlistAnalogiche.modifica(index, n.srgNome, n.dstNome)
                    End If
                End If
            End If
        Else
            'Non è stato selezionato un modulo analogico da modificare
        End If
    End Sub

    Private Sub btnDigModifica_Click(sender As System.Object, e As System.EventArgs) Handles btnDigModifica.Click
        Dim index As Integer = UcZLINKlistDigitali.getSelected()
        If index <> -1 Then
            ' Digital counterpart of btnAnaModifica_Click: the first frmINOUT argument is 0
            ' instead of 1, and frmDigitale takes the place of frmScala.
            Dim provDefinizioni As New frmINOUT(0, False, moduliDigitaliSrg, My.Resources.Resources.digitaliInput, Me.Location, Me.Size)
            provDefinizioni.initDigSrg(digitali(index))
            If provDefinizioni.ShowDialog() = DialogResult.OK Then
                Dim provRegisters As New frmINOUT(0, True, moduliDigitaliDst, My.Resources.Resources.digitaliOutput, Me.Location, Me.Size)
                provRegisters.initDigDst(digitali(index))
                If provRegisters.ShowDialog() = DialogResult.OK Then
                    Dim provScala As New frmDigitale(Me.Location, Me.Size)
                    provScala.init(digitali(index))
                    If provScala.ShowDialog() = DialogResult.OK Then
                        Dim n As clsDigitale = New clsDigitale(provDefinizioni, provRegisters, provScala)
                        digitali(index) = n
                        UcZLINKlistDigitali.modifica(index, n.srgNome, n.dstNome)
                    End If
                End If
            End If
        Else
            'Non è stato selezionato un modulo digitale da modificare
        End If
    End Sub

    Public Sub spostaDigitaleSu(ByVal pos As Integer)
        ' pos -1 means no selection and pos 0 is already first, so both are ignored. Otherwise the
        ' point swaps with the one above, and the list control makes the same move so rows and
        ' array indices stay aligned.
        If pos <> -1 And pos <> 0 Then
            Dim d As clsDigitale
            d = digitali(pos)
            Dim d2 As clsDigitale
            d2 = digitali(pos - 1)

            digitali(pos - 1) = d
            digitali(pos) = d2
            UcZLINKlistDigitali.spostaSu(pos)
        End If
    End Sub

    Public Sub spostaDigitaleGiu(ByVal pos As Integer)
        ' The last used slot, numDigitali - 1, cannot move down; the swap and list move mirror
        ' spostaDigitaleSu.
        If pos <> -1 And pos <> numDigitali - 1 Then
            Dim d As clsDigitale
            d = digitali(pos)
            Dim d2 As clsDigitale
            d2 = digitali(pos + 1)

            digitali(pos + 1) = d
            digitali(pos) = d2
            UcZLINKlistDigitali.spostaGiu(pos)
        End If
    End Sub

    Public Sub spostaAnalogicaSu(ByVal pos As Integer)
        ' Same swap as spostaDigitaleSu, applied to the analog array.
        If pos <> -1 And pos <> 0 Then
            Dim d As clsAnalogica
            d = analogiche(pos)
            Dim d2 As clsAnalogica
            d2 = analogiche(pos - 1)

            analogiche(pos - 1) = d
            analogiche(pos) = d2
            UcZLINKlistAnalogiche.spostaSu(pos)
        End If
    End Sub

    Public Sub spostaAnalogicaGiu(ByVal pos As Integer)
        ' Same as spostaDigitaleGiu, bounded by numAnalogiche.
        If pos <> -1 And pos <> numAnalogiche - 1 Then
            Dim d As clsAnalogica
            d = analogiche(pos)
            Dim d2 As clsAnalogica
            d2 = analogiche(pos + 1)

            analogiche(pos + 1) = d
            analogiche(pos) = d2
            UcZLINKlistAnalogiche.spostaGiu(pos)
        End If
    End Sub

    Public Sub RemoveDigitaleAT(ByVal pos As Integer)
        ' Builds a new 20-slot array with every point except pos, shifting later ones down one
        ' place, so the last slot becomes Nothing; digitali must have at least 20 elements. The
        ' list removes its selected row, so pos must be the selected index for both to stay
        ' aligned.
        Dim n(19) As clsDigitale
        Dim i As Integer
        For i = 0 To pos - 1
            n(i) = digitali(i)
        Next
        For i = pos + 1 To 19
            n(i - 1) = digitali(i)
        Next
        digitali = n
        numDigitali -= 1
        UcZLINKlistDigitali.removeSelected()
    End Sub

    Public Sub RemoveAnalogicaAT(ByVal pos As Integer)
        ' Analog version of RemoveDigitaleAT, using 50 slots.
        Dim n(49) As clsAnalogica
        Dim i As Integer
        For i = 0 To pos - 1
            n(i) = analogiche(i)
        Next
        For i = pos + 1 To 49
            n(i - 1) = analogiche(i)
        Next
        analogiche = n
        numAnalogiche -= 1
        UcZLINKlistAnalogiche.removeSelected()
    End Sub

    Private Sub ButtonLoadPuntoPunto_Click(sender As System.Object, e As System.EventArgs) Handles ButtonLoadPuntoPunto.Click
        ' Point-to-point preset; it matches the mesh preset except for one radio retry instead of
        ' three.
        NumericUpDownQuarantena.Value = 0
        NumericUpDownTimeoutDiscovery.Value = 1000
        NumericUpDownRetryRadio.Value = 1
        ' Bus timeout step 4 matches the 125 ms written beside it (4 * 31.25), and radio step 16
        ' matches 500 ms because 16 * 31.25 is 500.
        TrackBarTimeoutBus.Value = 4
        TextBoxmsTimeoutBus.Text = 125
        TextBoxmsTimeoutRadio.Text = 500
        TrackBarTimeoutRadio.Value = 16
    End Sub

    Private Sub ButtonLoadMeshSimple_Click(sender As System.Object, e As System.EventArgs) Handles ButtonLoadMeshSimple.Click
        NumericUpDownQuarantena.Value = 0
        NumericUpDownTimeoutDiscovery.Value = 1000
        NumericUpDownRetryRadio.Value = 3
        TrackBarTimeoutBus.Value = 4
        TextBoxmsTimeoutBus.Text = 125
        TextBoxmsTimeoutRadio.Text = 500
        TrackBarTimeoutRadio.Value = 16
    End Sub

    Private Sub TrackBarTimeoutBus_ValueChanged(sender As System.Object, e As System.EventArgs) Handles TrackBarTimeoutBus.ValueChanged
        ' Each trackbar step is 31.25 ms, so step 3 shows 93.75.
        TextBoxmsTimeoutBus.Text = TrackBarTimeoutBus.Value * 31.25
    End Sub
    Private Sub btnRicercaMan_Click(sender As Object, e As EventArgs) Handles btnRicercaMan.Click
        ' Opens the manual search page with Avanti enabled and fills the port list unsorted
        ' through AddComs.
        stato = StatiWizard.RICERCAMANUALE
        nuovaTab()
        btnIndietro.Enabled = True
        btnAvanti.Enabled = True
        setOffline(True)
        AddComs()

    End Sub

    ''' <summary>
    ''' Returns True at the first port, in descending name order, where checkConnected_C51 succeeds,
    ''' leaving that port selected. The combo keeps all ports either way, and with no ports it is
    ''' not touched.
    ''' </summary>
    Private Function ricercaOffline() As Boolean
        'Rileva porte COM Seriali disponibili nel sistema
        Dim ss() As String = {}
        ss = mCom.Get_Serial()
        'Effettua ordinamento e inversinoe
        Array.Sort(ss)
        Array.Reverse(ss)

        'Se ricerca singola (con percampato indirizzo) allora visualizza le com
        If ss.Length > 0 Then
            cmbModbusCom.Items.Clear()
            cmbModbusCom.Items.AddRange(ss)
            cmbModbusCom.SelectedIndex = 0

            'Checka se esiste almeno una centrale connessa
            For i = 0 To ss.Length - 1
                If (checkConnected_C51(ss(i))) Then
                    cmbModbusCom.SelectedIndex = i
                    showStatoConnesso()
                    Return True
                End If
            Next
        End If
        txtStato.Text = My.Resources.Resources.StNonConnesso
        Return False

    End Function

    Private Sub AddComs()
        ' Lists ports in the order Get_Serial returns them and selects the first when any exist.
        cmbModbusCom.Items.Clear()
        cmbModbusCom.Items.AddRange(mCom.Get_Serial())
        If cmbModbusCom.Items.Count > 0 Then
            cmbModbusCom.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Opens the firmware update page directly, with the same control setup as a successful
        ' scan and both navigation buttons left enabled.
        stato = StatiWizard.UPDATEFW

        btnIndietro.Enabled = True
        btnAvanti.Enabled = False


        btnIndietro.Enabled = True
        btnAvanti.Enabled = True
        btnSelectFWUpdate.Enabled = True
        btnSendUpdateFw.Enabled = False
        txtFwCode.Visible = False
        lblFwCode.Visible = False
        txtFWVersion.Text = String.Format("{0}", fw)
        txtFwCode.Text = ""
        barUpdate.Visible = False
        stopUpdate.Visible = False
        nuovaTab()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Releases designer components only on an explicit dispose, before the base form does its
        ' own cleanup.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
