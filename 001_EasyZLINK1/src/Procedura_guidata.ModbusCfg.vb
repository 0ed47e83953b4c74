Partial Public Class Procedura_guidata
    Inherits System.Windows.Forms.Form

    ' Registri della configurazione nello Z-LINK1, gli stessi per l'invio e per la rilettura:
    ' regMain: i valori di campiMain() nell'ordine, poi numDigitali e numAnalogiche;
    ' regDigitali + i * regPasso: il punto digitale i, regAnalogiche + i * regPasso: l'analogica i,
    ' ognuno con i nomi nei registri 0-17 (buildNome) e poi i campi di campiPunto.
    Private Const regMain As Integer = 1000
    ''' <summary>
    ''' Each point gets a block of regPasso registers. The 20 digital slots end at 1100 + 19 * 32 +
    ''' 28 = 1736, below regAnalogiche, and the 50 analog slots end at 1800 + 49 * 32 + 29 = 3397.
    ''' </summary>
    Private Const regDigitali As Integer = 1100
    Private Const regAnalogiche As Integer = 1800
    Private Const regPasso As Integer = 32
    ''' <summary>
    ''' The 18 name registers plus the 11 digital fields of campiPunto give 29. The analog side has
    ''' 7 fields, 4 scale values and fault, so 18 + 12 = 30.
    ''' </summary>
    Private Const numRegDigitale As Integer = 29
    Private Const numRegAnalogica As Integer = 30

    ''' <summary>Combo: indice scelto; NumericUpDown e trackbar: valore.</summary>
    Private Function campiMain() As Control()
        ' The position in this array is the register offset from regMain, so the 16 controls take
        ' registers 1000-1015 and the two counts take 1016 and 1017. Moving an entry shifts every
        ' later register for both sending and reading. cmbFunzionamento comes before
        ' ComboBoxTipoMSSL, so on reading its handler rebuilds the master/slave list before that
        ' index is set.
        Return {ComboBoxBaudFisico, ComboBoxParityFisico, NumericUpDownBitStopFisico, cmbFunzionamento, ComboBoxTipoMSSL,
                NumericUpDownQuarantena, NumericUpDownTimeoutDiscovery, NumericUpDownRetryRadio, NumericUpDownRetryPercorso,
                TrackBarTimeoutRadio, TrackBarTimeoutBus, ComboBoxCifraturaRadio, NumericUpDownChiaveRete,
                numRemIOdelay, numRemIOntent, numRemIOtmo}
    End Function

    ''' <summary>
    ''' The field is passed ByRef and i moves on after each call, so one sequence of calls defines
    ''' the register order for both directions.
    ''' </summary>
    Private Sub campo(ByRef c As Integer, v() As Integer, ByRef i As Integer, scrivi As Boolean)
        If scrivi Then v(i) = c Else c = v(i)
        i += 1
    End Sub

    Private Sub campo(ByRef c As Boolean, v() As Integer, ByRef i As Integer, scrivi As Boolean)
        ' Booleans are sent as 1 or 0. On reading, any non-zero register gives True.
        If scrivi Then v(i) = If(c, 1, 0) Else c = (v(i) <> 0)
        i += 1
    End Sub

    ''' <summary>I campi di un punto dopo i nomi: scrivi True li copia nei registri v, False dai registri.</summary>
    Private Sub campiPunto(p As Object, v() As Integer, scrivi As Boolean)
        ' Registers 0-17 hold the two names written by buildNome, so the fields start at 18.
        Dim i As Integer = 18
        ' Anything that is not a clsDigitale is taken as a clsAnalogica.
        Dim d As clsDigitale = TryCast(p, clsDigitale)
        Dim a As clsAnalogica = TryCast(p, clsAnalogica)
        If d IsNot Nothing Then
            ' The digital fields fill registers 18-28, the last of the 29.
            campo(d.tipo, v, i, scrivi)
            campo(d.srgMBtype, v, i, scrivi)
            campo(d.srgMBaddr, v, i, scrivi)
            campo(d.srgMBreg, v, i, scrivi)
            campo(d.srgMBbit, v, i, scrivi)
            campo(d.dstMBtype, v, i, scrivi)
            campo(d.dstMBaddr, v, i, scrivi)
            campo(d.dstMBreg, v, i, scrivi)
            campo(d.dstMBbit, v, i, scrivi)
            campo(d.invert, v, i, scrivi)
            campo(d.fault, v, i, scrivi)
        Else
            ' The analog fields use 18-24 for type and addresses, 25-28 for the four scale values
            ' and 29 for fault.
            campo(a.tipo, v, i, scrivi)
            campo(a.srgMBtype, v, i, scrivi)
            campo(a.srgMBaddr, v, i, scrivi)
            campo(a.srgMBreg, v, i, scrivi)
            campo(a.dstMBtype, v, i, scrivi)
            campo(a.dstMBaddr, v, i, scrivi)
            campo(a.dstMBreg, v, i, scrivi)
            For s As Integer = 0 To 3
                campo(a.scala(s), v, i, scrivi)
            Next
            campo(a.fault, v, i, scrivi)
        End If
    End Sub

    ''' <summary>Apre la linea dello Z-LINK1 sulla porta scelta (9600, N, 8, 2, indirizzo 1), come receiveModbusTest.</summary>
    Private Sub apriZLINK1()
        ' Any session left open on mCom is closed first, so the port is reopened with these fixed
        ' settings.
        If mCom.Serial_isOpen Then
            mCom.Serial_Close()
        End If
        ' With no port selected, SelectedIndex is -1 and the Items lookup throws. Every caller
        ' catches this and reports the error.
        mCom.Serial_Open(cmbModbusCom.Items(cmbModbusCom.SelectedIndex), 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.Two, 500, IO.Ports.Handshake.None)
        mRtu.Modbus_setSerial(mCom)
        ' These settings wait longer than the quick probe in checkConnected_C51, which uses one
        ' retry and 300 ms.
        mRtu.nRetry = 3
        mRtu.Address = 1
        mRtu.Timeout = 1000
    End Sub

    Private Function sendModbusCfg() As Boolean
        Try
            apriZLINK1()
            pBarInvio.Value = 0
            Dim c() As Control = campiMain()
            ' The upper bound c.Length + 1 gives c.Length + 2 elements, which is 18 registers: the
            ' 16 controls and the two counts.
            Dim v(c.Length + 1) As Integer
            For i As Integer = 0 To c.Length - 1
                ' Combo boxes send their selected index. The other controls are reached late-bound
                ' through Value, which both NumericUpDown and TrackBar have, and the value is
                ' converted to Integer on assignment.
                v(i) = If(TypeOf c(i) Is ComboBox, CType(c(i), ComboBox).SelectedIndex, CType(c(i), Object).Value)
            Next
            v(c.Length) = numDigitali
            v(c.Length + 1) = numAnalogiche
            ' An empty reply counts as a failed write.
            Dim ok As Boolean = mRtu.Write_Multiple_Register(regMain, v.Length, v).Length > 0
            For i As Integer = 0 To numDigitali + numAnalogiche - 1
                ' One loop covers both kinds. With numDigitali = 3, i = 3 is analogiche(0), which
                ' is written at regAnalogiche.
                Dim p As Object = If(i < numDigitali, CObj(digitali(i)), analogiche(i - numDigitali))
                ' r is sized to the block of its kind, 29 or 30 registers.
                Dim r(If(i < numDigitali, numRegDigitale, numRegAnalogica) - 1) As Integer
                buildNome(p.srgDispositivo, p.srgNome, p.dstDispositivo, p.dstNome, r)
                campiPunto(p, r, True)
                Dim reg As Integer = If(i < numDigitali, regDigitali + i * regPasso, regAnalogiche + (i - numDigitali) * regPasso)
                ' Once ok is False, AndAlso skips the remaining writes, but the loop still runs to
                ' the end and advances the bar.
                ok = ok AndAlso mRtu.Write_Multiple_Register(reg, r.Length, r).Length > 0
                ' With 4 points the bar reads 25, 50, 75 and 100. With no points the loop does not
                ' run and the bar is set to 100 below.
                pBarInvio.Value = (i + 1) * 100 \ (numDigitali + numAnalogiche)
            Next
            ' On failure rcvModbusError closes the port. On success the port is closed just below.
            If Not ok Then
                rcvModbusError(Nothing)
                Return False
            End If
            mCom.Serial_Close()
            pBarInvio.Value = 100
            Return True
        Catch ex As Exception
            rcvModbusError(ex)
        End Try
        Return False
    End Function

    Private Function receiveModbusCfg() As Boolean
        Try
            apriZLINK1()
            Dim c() As Control = campiMain()
            ' All 18 main registers are read in one request, in campiMain order.
            Dim v() As Integer = mRtu.Read_Holding_Registers(regMain, c.Length + 2)
            If v.Length = 0 Then
                rcvModbusError(Nothing)
                Return False
            End If
            For i As Integer = 0 To c.Length - 1
                ' A value outside a combo box's range throws and ends in the Catch, and the
                ' controls before it have already been changed.
                If TypeOf c(i) Is ComboBox Then CType(c(i), ComboBox).SelectedIndex = v(i) Else CType(c(i), Object).Value = v(i)
            Next
            ' The counts stay in locals and replace numDigitali and numAnalogiche only after every
            ' point has been read.
            Dim nd As Integer = v(c.Length)
            Dim na As Integer = v(c.Length + 1)
            ' r starts non-empty so that, when there are no points, the check after the loop
            ' passes.
            Dim r() As Integer = {0}
            For i As Integer = 0 To nd + na - 1
                If i < nd Then
                    r = mRtu.Read_Holding_Registers(regDigitali + i * regPasso, numRegDigitale)
                    ' An empty reply stops the loop and leaves r empty, which the check after the
                    ' loop reports.
                    If r.Length = 0 Then Exit For
                    ' Each point is rebuilt from scratch: the names from registers 0-17, then the
                    ' fields from 18 on.
                    digitali(i) = New clsDigitale(Nothing, Nothing, Nothing)
                    setNomeDigitale(r, digitali(i))
                    campiPunto(digitali(i), r, False)
                Else
                    r = mRtu.Read_Holding_Registers(regAnalogiche + (i - nd) * regPasso, numRegAnalogica)
                    If r.Length = 0 Then Exit For
                    analogiche(i - nd) = New clsAnalogica(Nothing, Nothing, Nothing)
                    setNomeAnalogica(r, analogiche(i - nd))
                    campiPunto(analogiche(i - nd), r, False)
                End If
            Next
            If r.Length = 0 Then
                rcvModbusError(Nothing)
                Return False
            End If
            mCom.Serial_Close()
            ' Only now are the counts committed, and the two lists and updateDip are refreshed
            ' from them.
            numDigitali = nd
            numAnalogiche = na
            updateListDigitali()
            updateListAnalogiche()
            updateDip()
            Return True
        Catch ex As Exception
            rcvModbusError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' When offline, a send first looks for the Z-LINK1 on every port. If none answers, the wizard
    ''' switches to the manual search page and nothing is sent.
    ''' </summary>
    Private Sub btnInviaCfg_Click(sender As Object, e As EventArgs) Handles btnInviaCfg.Click
        ' Come in WindowsApplication1: fuori linea si cerca prima lo Z-LINK1; se manca, la ricerca manuale.
        If isOffline Then
            If Not ricercaOffline() Then
                stato = StatiWizard.RICERCAMANUALE
                nuovaTab()
                btnIndietro.Enabled = True
                btnAvanti.Enabled = True
                AddComs()
                Exit Sub
            End If
        End If
        ' The button stays disabled for the whole send and is enabled again whatever the result.
        btnInviaCfg.Enabled = False
        If sendModbusCfg() Then
            visualizzaMsg(My.Resources.InvioOk)
        End If
        btnInviaCfg.Enabled = True
    End Sub

    ''' <summary>
    ''' btnLeggiCfg is enabled only when online, through setOffline.
    ''' </summary>
    Private Sub btnLeggiCfg_Click(sender As Object, e As EventArgs) Handles btnLeggiCfg.Click
        If receiveModbusCfg() Then
            visualizzaMsg(My.Resources.LetturaOk)
        End If
    End Sub

    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        ' Come Timer7_Tick: una porta per tick; trovato lo Z-LINK1, Timer8 legge lo stato dei punti.
        Timer4.Stop()
        ' ra_total is ports times addresses, and ra_values holds one address, so with 3 ports the
        ' bar shows 33, 67 and 100.
        pBarReading.Value = ra_tent * 100 / ra_total
        ra_tent += 1
        ' On success the combo box gets the whole port list in the same order, so ricautIndCom
        ' selects the port that answered.
        If checkConnected_C51(ricautComs(ricautIndCom)) Then
            cmbModbusCom.Items.Clear()
            cmbModbusCom.Items.AddRange(ricautComs)
            cmbModbusCom.SelectedIndex = ricautIndCom
            showStatoConnesso()
            ' initStat fills the status rows before Timer8 starts writing their read and write
            ' flags.
            initStat()
            Timer8.Start()
        Else
            ricautIndCom += 1
            ' After the last port the timer is not restarted, which ends the search.
            If ricautIndCom = ricautComs.Length Then
                txtStato.Text = My.Resources.StNonConnesso
                visualizzaMsg(My.Resources.NonTrovatoZ)
            Else
                Timer4.Start()
            End If
        End If
    End Sub

End Class
