Imports System.ComponentModel
Public Class ucS401cfgAddressItem

    Private _modulo As clsModule    'dichiara un modulo
    Private _position As Integer
    Private _configured As Boolean = False  'indica se il modulo è stato correttamente configurato
    Public ReadOnly Property Configured() As Boolean
        Get
            Configured = _configured
        End Get
    End Property

    ''' <summary>
    ''' The constructor is private, so instances are created only through Initialize.
    ''' </summary>
    Private Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        'abilita la ricezione dei messaggi alla nostra applicazione
        Me.SetStyle(ControlStyles.EnableNotifyMessage, True)

        'personalizzzazzione elementi grafici
        Me.PictureBox1.Image = My.Resources.annulla_trasp
        Me.btnConfig.Text = My.Resources.btnConfigura
        Me.btnIstruzioni.Text = My.Resources.btnIstruzioni
    End Sub
    'necessaria per la ricezione dei messaggi del device
    Protected Overrides Sub OnNotifyMessage(ByVal m As Message)

        'filtra i messaggi che non occorrono
        If m.Msg <> &H14 Then
            MyBase.OnNotifyMessage(m)
        End If

    End Sub

    ''' <summary>
    ''' The item keeps this module and writes validated addresses back into it. ImageNormal must be
    ''' set, since its width is read.
    ''' </summary>
    Public Shared Function Initialize(ByRef modulo As clsModule,
                                      ByVal position As Integer) As ucS401cfgAddressItem

        Dim ret As New ucS401cfgAddressItem
        ret._position = position
        ret._modulo = modulo

        ret.pbModulo.Image = modulo.ModuleIni.ImageNormal
        ret.pbModulo.Width = modulo.ModuleIni.ImageNormal.Width
        ret.pbModulo.SizeMode = PictureBoxSizeMode.CenterImage

        'indirizzo seriale
        ret.txtAddr.Text = String.Format("{0}", modulo.Address)

        'Tooltip per l'indirizzo del modulo
        If Not (modulo.Name.Contains("S-311")) Then 'solo per i moduli che non seno S-311
            Dim maxAddr As Integer = Math.Pow(2, modulo.ModuleIni.DipSwitchAddress.NumBits) - 1
            ret.ToolTip1.SetToolTip(ret.txtAddr, String.Format("{0}: {1} - {2}", My.Resources.tooltipBusAddressRange, 1, maxAddr))
        End If

        Return ret

    End Function
    ''' <summary>
    ''' Indica che il modulo specifico prevede la configurazione del modulo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetConfigModulo()
        UcDratefenDIPSW1.Visible = False
        lblAddr.Visible = False
        txtAddr.Visible = False
        btnApply.Visible = False
        lblBaud.Visible = False
        txtBaud.Visible = False
        btnIstruzioni.Visible = False

        ' Z-USER needs no external tool, so it counts as configured at once.
        If _modulo.Name = "Z-USER" Then
            btnConfig.Visible = False
            PictureBox1.Visible = False
            _configured = True
        Else
            btnConfig.Visible = True
            PictureBox1.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Indica che il modulo specifico prevede la configurazione tramite dip-switch
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetConfigDipSwitch()
        btnConfig.Visible = False
        PictureBox1.Visible = False
        ' The check is case-sensitive, so only names containing "ZC" use work8.
        If _modulo.Name.Contains("ZC") Then
            UcDratefenDIPSW1.work8 = True
        Else
            UcDratefenDIPSW1.work8 = False
        End If
        ' S-311 modules show only the instructions button and no address entry.
        If _modulo.Name.Contains("S-311") Then
            UcDratefenDIPSW1.Visible = False
            lblAddr.Visible = False
            txtAddr.Visible = False
            btnApply.Visible = False
            lblBaud.Visible = False
            txtBaud.Visible = False
            btnIstruzioni.Visible = True
        Else
            If _modulo.Name = "Z-USER" Then
                btnIstruzioni.Visible = False
                UcDratefenDIPSW1.Visible = False
                lblAddr.Visible = True
                txtAddr.Visible = True
                btnApply.Visible = True
                lblBaud.Visible = True
                txtBaud.Visible = True
                ' Z-USER shows the master baud rate as text instead of on switches.
                txtBaud.Text = clsS401cfg.ModBusMasterBaudRate.ToString 'baudRate

            Else
                btnIstruzioni.Visible = False
                lblBaud.Visible = False
                txtBaud.Visible = False
                ' The switches are filled from the current address before they become visible.
                SetDipSwitch()
                UcDratefenDIPSW1.Visible = True
                lblAddr.Visible = True
                txtAddr.Visible = True
                btnApply.Visible = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Esegue la configurazione con easy
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnConfig_Click(sender As Object, e As EventArgs) Handles btnConfig.Click
        If ConfiguraModulo() Then
            ' A failed attempt also clears an earlier configured state and icon.
            SetState(True)
        Else
            SetState(False)
        End If
    End Sub
    Private Function ConfiguraModulo() As Boolean
        ' If the tool fails, the function falls through and returns the default False.
        If exeEasy() Then
            'conferma corretta programmazione moduli
            Return Procedura_guidata.visualizzaConfermaMsg(My.Resources.msgConfermaConfigModulo)
        End If
    End Function
    ''' <summary>
    ''' Riceve il focus quando l'utente preme invio
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtAddr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAddr.KeyDown
        ' Moving focus to btnApply triggers Validating on txtAddr.
        If e.KeyCode = Keys.Enter Then
            btnApply.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Controlla che i dati immessi siano corretti
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtAddr_Validating(sender As Object, e As CancelEventArgs) Handles txtAddr.Validating
        'controlla che l'indirizzo inserito sia valido
        Try
            ' Empty or non-numeric text makes CInt throw, and the Catch below rejects it with a
            ' beep.
            Dim addr As Integer = CInt(txtAddr.Text)
            ' With NumBits = 8, maxAddr = 2^8 - 1 = 255. Math.Pow returns a Double that is
            ' narrowed to Integer here.
            Dim maxAddr As Integer = Math.Pow(2, _modulo.ModuleIni.DipSwitchAddress.NumBits) - 1   'il - 1 serve per il modulo Z-USER
            ' Z-USER may always take address 248, even above maxAddr. Every other address must be
            ' in 1..maxAddr.
            If ((Not (addr = 248 And _modulo.Name.ToLower.Contains("z-user")) _
                AndAlso (addr < 1 Or addr > maxAddr))) Then
                'indirizzo al di fuori dell'intervallo consentito
                Procedura_guidata.visualizzaMsg(String.Format("{0}: {1} - {2}", My.Resources.msgIndirizzoFuoriIntervallo, 1, maxAddr))
                txtAddr.ForeColor = Color.Red
                e.Cancel = True
            Else
                ' A False result rejects the address. Only a successful change writes it back to
                ' the module and redraws the switches.
                If Not (clsS401cfg.ChangeModuleAddress(_position, addr)) Then
                    'indirizzo già in uso da un altro modulo
                    Procedura_guidata.visualizzaMsg(My.Resources.msgIndirizzoInUso)
                    txtAddr.ForeColor = Color.Red
                    e.Cancel = True
                Else
                    txtAddr.ForeColor = Color.White
                    ' This rewrites the text in canonical form, so " 012" becomes "12".
                    txtAddr.Text = addr.ToString
                    _modulo.Address = addr
                    SetDipSwitch()
                End If
            End If
        Catch ex As Exception
            Beep()
            txtAddr.ForeColor = Color.Red
            e.Cancel = True
        End Try
    End Sub
    Private Sub txtAddr_TextChanged(sender As Object, e As EventArgs) Handles txtAddr.TextChanged
        ' Any edit clears the red error colour until the next validation.
        txtAddr.ForeColor = Color.White
    End Sub

    Private Sub btnIstruzioni_Click(sender As Object, e As EventArgs) Handles btnIstruzioni.Click

        Dim messaggio As String = ""

        'adatta il text in base al modulo
        messaggio = String.Format(My.Resources.msgInfoAddressS401, _modulo.Address, "0", clsS401cfg.ModBusMasterBaudRate.ToString)

        'gestisce il messaggio
        Dim frmInfo As New frmConfigModulofInfo
        frmInfo.setText(messaggio)
        frmInfo.ShowDialog()
        frmInfo.Dispose()

    End Sub
    Private Sub ResetDaConfigurareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetDaConfigurareToolStripMenuItem.Click
        SetState(False)
    End Sub
    ''' <summary>
    ''' Setta lo stato di configurato a True se l'immagine da mostrare è quella di avvenuta programmazione
    ''' </summary>
    ''' <param name="configured"></param>
    ''' <remarks></remarks>
    Private Sub SetState(ByVal configured As Boolean)
        ' Configured reads this flag, while the picture only mirrors it.
        _configured = configured
        If configured Then
            Me.PictureBox1.Image = My.Resources.ok_trasp
        Else
            Me.PictureBox1.Image = My.Resources.annulla_trasp
        End If
    End Sub


    ''' <summary>
    ''' Setta il dip switch in base all'indirizzo del modulo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDipSwitch()
        ' Address and baud code are shifted to their own start bits and added. For example,
        ' address 5 at start bit 0 plus baud code 2 at start bit 8 gives 5 + 512 = 517.
        Dim dipValue As Integer = _modulo.Address * (2 ^ _modulo.ModuleIni.DipSwitchAddress.StartBit)

        'setta baudrate
        dipValue += _modulo.ModuleIni.GetBaudRateSwitchCode(clsS401cfg.ModBusMasterBaudRate) * (2 ^ _modulo.ModuleIni.DipSwitchBaudRate.StartBit)
        UcDratefenDIPSW1.Value = dipValue
    End Sub
    'ritorna il path per il file di easy specifico
    Private Function getPath_Easy(ByVal keyn As String) As String

        'path per OS 64 bit
        Dim path1
        Try
            ' A missing key leaves OpenSubKey with Nothing, so GetValue throws and the path counts
            ' as empty.
            path1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keyn).GetValue("Inno Setup: App Path")
        Catch ex As Exception
            path1 = ""
        End Try

        'path per OS 32 bit
        Dim path2
        Try
            With Microsoft.Win32.Registry.LocalMachine
                ' Replace is case-sensitive and replaces every "SOFTWARE", so a key spelled
                ' differently reads the same key as the first lookup.
                keyn = keyn.Replace("SOFTWARE", "SOFTWARE\\Wow6432Node")
                path2 = .OpenSubKey(keyn).GetValue("Inno Setup: App Path")
            End With
        Catch ex As Exception
            path2 = ""
        End Try


        ' Any failure while reading the two values is also treated as the tool not being
        ' installed.
        Try
            Dim p1 As String = CStr(path1)
            Dim p2 As String = CStr(path2)

            ' When both registry views hold a path, the Wow6432Node one wins.
            If p2.Length > 0 Then
                Return p2
            Else
                If p1.Length > 0 Then
                    Return p1
                Else
                    Return ""   'easy non installato
                End If
            End If


        Catch ex As Exception
            'easy non installato
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' esegue easy per modificare l'indirizzo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function exeEasy() As Boolean

        Try


            Dim pathKey As String = _modulo.ModuleIni.RegK
            Dim nameExe As String = _modulo.ModuleIni.Pexe
            Dim pathEasy As String = getPath_Easy(pathKey)

            If pathEasy = "" Then
                'easy non installato
                Procedura_guidata.visualizzaMsgErrore(My.Resources.msgErrorEasyNotInstalled, Nothing)
                Return False

            End If

            Dim tmpPathApp As String = System.IO.Path.Combine(pathEasy, nameExe)
            Dim tmpParam As String = ""

            Dim proc As Process = Process.Start(New ProcessStartInfo(tmpPathApp, tmpParam))
            ' This blocks the UI thread until the tool exits, polling every 400 ms. The form does
            ' not respond meanwhile.
            While Not proc.HasExited
                Threading.Thread.Sleep(400)
            End While
            proc.Dispose()

            ' True only means the tool started and exited. Its exit code is not checked.
            Return True
        Catch ex As Exception
            Procedura_guidata.visualizzaMsgErrore(My.Resources.msgEasyExecution, ex)
            Return False
        Finally
            ' Focus returns to this control after the tool or the error dialog closes.
            Me.Focus()
        End Try

    End Function

End Class
