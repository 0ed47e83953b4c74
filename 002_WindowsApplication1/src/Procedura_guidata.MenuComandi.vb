' Event handlers and helpers for the Procedura_guidata wizard form. The navigation handlers set
' the shared stato field, call nuovaTab, and then enable or disable btnIndietro and btnAvanti for
' the page that results. The configuration handlers keep the function, accumulator and autoscroll
' controls consistent with one another. The helpers convert 16-bit register values, decimal
' strings and version strings, check for an update using an XML descriptor located through the INI
' file, and open context help keyed by stato.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Xml


Partial Public Class Procedura_guidata
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form

    Private Sub cmbModbusParity_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbModbusParity.SelectedIndexChanged
        'non usato
    End Sub

    ''' <summary>
    ''' Stops the Timer3 cycle before returning to the Connessione state, with both navigation
    ''' buttons disabled.
    ''' </summary>
    Private Sub btnStopRicAut_Click(sender As Object, e As EventArgs) Handles btnStopRicAut.Click
        Timer3.Stop()
        stato = EnumStato.Connessione
        nuovaTab()
        btnIndietro.Enabled = False
        btnAvanti.Enabled = False
    End Sub

    ''' <summary>
    ''' Moves to the ClonaConfigurazione page; only backward navigation is left enabled there.
    ''' </summary>
    Private Sub btnSendMultipleS311A_Click(sender As Object, e As EventArgs) Handles btnSendMultipleS311A.Click
        stato = EnumStato.ClonaConfigurazione
        nuovaTab()
        btnIndietro.Enabled = True
        btnAvanti.Enabled = False
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        showHelp()
    End Sub

    Private Sub numTotDivisore_ValueChanged(sender As Object, e As EventArgs) Handles numTotDivisore.ValueChanged

    End Sub

    Private Sub btnAdvVali_Click(sender As Object, e As EventArgs)
        numTotDivisore.ReadOnly = False
        numTotDivisore.Enabled = True
    End Sub

    Private Sub cmbTempUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTempUnit.SelectedIndexChanged
        updateTempRis()
    End Sub

    ''' <summary>
    ''' Sends the configuration to the device at the address in numAddrSendMult, showing progress in
    ''' pBarMult; if the send fails, the wizard falls back to the manual search page.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' AndAlso means ricercaOffline runs only in offline mode, and its failure aborts before
        ' any control is changed.
        If isOffline = True AndAlso ricercaOffline() = False Then
            visualizzaMsg(My.Resources.impostaAddrModbus1)
            Exit Sub
        End If
        ' The slave must be ON and its address copied from numAddrSendMult before sendModbus runs,
        ' because these controls are set first and then the send is made.
        cmbModBusSlaveOnOff.SelectedIndex = 1 'modbus slave ON
        numModBusSlaveAddr.Value = numAddrSendMult.Value
        ' Button1 stays disabled while sendModbus runs and is re-enabled whether or not the send
        ' succeeded.
        Button1.Enabled = False
        pBarMult.Value = 0
        pBarMult.Visible = True
        ' sendModbus returns True when the configuration was sent, so the manual search page opens
        ' only when the send fails.
        Dim inviato As Boolean = sendModbus(pBarMult, True)
        Button1.Enabled = True
        pBarMult.Value = 0
        pBarMult.Visible = False
        If Not inviato Then
            stato = EnumStato.RicercaManuale
            nuovaTab()
            btnIndietro.Enabled = True
            btnAvanti.Enabled = True
            cmbModbusParity.SelectedIndex = 0 'none
            cmbModbusBaud.SelectedIndex = 6 '9600
            ' Timer2_action is called once directly so the first search step does not wait for the
            ' timer interval.
            Timer2_action()
            Timer2.Start()
        End If

    End Sub


    Private Sub cmbFunz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFunz.SelectedIndexChanged
        SetStatoConfigFunzionamento()
    End Sub


    ''' <summary>
    ''' Syncs the autoscroll pair (a value of 0 means off) and then gates the function controls.
    ''' Model v2 locks cmbFunz and cmbVisAcc. Function 0 leaves the reset and accumulator choices
    ''' free. Function 1 forces reset to index 1 and accumulator to index 0. Any other function
    ''' forces accumulator to index 1 and keeps reset editable.
    ''' </summary>
    Private Sub SetStatoConfigFunzionamento()
        If numVisAutoscroll.Value = 0 Then
            cmbVisAutoscrollOnOff.SelectedIndex = 0 'disattivato
            numVisAutoscroll.Enabled = False
        Else
            cmbVisAutoscrollOnOff.SelectedIndex = 1 'attivato
            numVisAutoscroll.Enabled = True
        End If

        If currentModel = EnumS401models.v2 Then
            cmbFunz.Enabled = False
            cmbVisAcc.Enabled = False
        Else
            cmbFunz.Enabled = True
            If cmbFunz.SelectedIndex = 0 Then
                'Totalizzatore
                cmbResetTot.Enabled = True
                cmbVisAcc.Enabled = True
            ElseIf cmbFunz.SelectedIndex = 1 Then
                'reg mv r

                cmbResetTot.Enabled = False
                ' In cmbResetTot, index 1 is OFF, while in cmbVisAcc, index 0 is OFF; the two
                ' combos order their choices differently.
                cmbResetTot.SelectedIndex = 1 'OFF
                cmbVisAcc.Enabled = False
                cmbVisAcc.SelectedIndex = 0 'OFF
            Else

                cmbResetTot.Enabled = True
                cmbVisAcc.Enabled = False
                cmbVisAcc.SelectedIndex = 1 'visualizzazione acc ON
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule as the start of SetStatoConfigFunzionamento: a value of 0 selects
    ''' "disattivato" and locks the numeric, and any other value selects "attivato".
    ''' </summary>
    Private Sub setAutoscroll()
        If numVisAutoscroll.Value = 0 Then
            cmbVisAutoscrollOnOff.SelectedIndex = 0 'disattivato
            numVisAutoscroll.Enabled = False
        Else
            cmbVisAutoscrollOnOff.SelectedIndex = 1 'attivato
            numVisAutoscroll.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reinterprets an unsigned 16-bit value as signed two's complement. For example, 65535 becomes
    ''' -1 and 40000 becomes -25536, while 32767 and below are returned unchanged.
    ''' </summary>
    Private Function toInt(v As Integer) As Integer
        If v > 32767 Then
            Return v - 65536
        End If
        Return v
    End Function

    Private Sub LinguaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LinguaToolStripMenuItem.Click, ToolStripMenuItem3.Click
        cambiaLingua(True)
    End Sub

    ''' <summary>
    ''' Clears the three configuration-done flags; both return-to-start handlers call this before
    ''' nuovaTab.
    ''' </summary>
    Private Sub ResetFlags()
        _moduliConfigurati = False
        _funzioniConfigurate = False
        _scrittureConfigurate = False
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' All three timers are stopped so that no pending tick runs after the state is reset to
        ' Connessione.
        Timer4.Stop()
        Timer3.Stop()
        Timer2.Stop()
        stato = EnumStato.Connessione
        btnAvanti.Enabled = False
        btnIndietro.Enabled = False
        ResetFlags()
        nuovaTab()
    End Sub

    Private Sub ControllaAggiornamentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControllaAggiornamentoToolStripMenuItem.Click, ToolStripMenuItem6.Click
        checkVersione()
    End Sub

    ''' <summary>
    ''' Reads the characters at positions 1, 2 and 3 as single digits for major, minor and build,
    ''' skipping the first character; "v123" gives 1.2.3.0. A shorter string or a non-digit throws,
    ''' and checkVersione's Catch handles it.
    ''' </summary>
    Private Function convertVersionDratefen(s As String) As Version
        Return New Version(CInt(s.Substring(1, 1)), CInt(s.Substring(2, 1)), CInt(s.Substring(3, 1)), 0)

    End Function

    ''' <summary>
    ''' Reads an XML descriptor whose location and root element name come from the INI file. It
    ''' keeps the text of the "version" and "url" elements and compares the version with the running
    ''' assembly's version. It offers to open the url only when the remote version is newer.
    ''' </summary>
    Private Sub checkVersione()
        Dim v As Version = Nothing
        Dim link As String = ""
        Try
            Dim oXmlDocument As XmlTextReader = New XmlTextReader(clsINI.INI_LEGGI(pathFileIni, sezGenerale, keyUpdate, ""))
            oXmlDocument.DtdProcessing = DtdProcessing.Ignore
            oXmlDocument.MoveToContent()
            Dim node As String = ""
            ' And, unlike AndAlso, evaluates both sides; the loop runs only when the first content
            ' node is the expected root element.
            If oXmlDocument.NodeType = XmlNodeType.Element And oXmlDocument.Name = clsINI.INI_LEGGI(pathFileIni, sezGenerale, keyUpdateName, "") Then
                Do While (oXmlDocument.Read())

                    ' node remembers the last element name, so a text node is assigned to version
                    ' or url according to the element that encloses it.
                    If oXmlDocument.NodeType = XmlNodeType.Element Then
                        node = oXmlDocument.Name
                    ElseIf oXmlDocument.NodeType = XmlNodeType.Text And oXmlDocument.HasValue Then
                        If node = "version" Then
                            v = convertVersionDratefen(oXmlDocument.Value)
                        ElseIf node = "url" Then
                            link = oXmlDocument.Value
                        End If
                    End If
                Loop
            End If

            oXmlDocument.Close()


            ' Version.CompareTo returns a positive value when v is Nothing, so a descriptor
            ' without a version element leads to the up-to-date message.
            If System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.CompareTo(v) < 0 Then
                If visualizzaConfermaMsg(My.Resources.nuovaVersione) = True Then
                    ' Process.Start with the url string lets the shell open it with the default
                    ' handler.
                    System.Diagnostics.Process.Start(link)
                End If
            Else
                visualizzaMsg(My.Resources.versioneAggiornata)
            End If

        Catch ex As Exception
            ' Any failure, including an unreadable descriptor, a malformed version or a failed
            ' launch, is reported under the update-check caption.
            visualizzaMsgErrore(My.Resources.Aggiornamento, ex)
        End Try
    End Sub

    Private Sub showHelp()
        Dim helpFile As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), My.Resources.HelpFile)
        Dim keyword As String
        Try
            ' The help keyword is looked up in a per-culture INI section, using stato formatted as
            ' a string as the key.
            keyword = clsINI.INI_LEGGI(pathFileIni, sezHelp & cult, String.Format("{0}", stato), "")
            Help.ShowHelp(Me, helpFile, HelpNavigator.KeywordIndex, keyword)
        Catch ex As Exception
            ' If the keyword lookup or keyword navigation throws, the help file is opened without
            ' a keyword.
            Help.ShowHelp(Me, helpFile)
        End Try
    End Sub

    Private Sub DP_HI_E_ValueChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Returns to the configuration menu and clears the configured flags, so each configuration
    ''' section is treated as not yet done.
    ''' </summary>
    Private Sub btnTornaMenuCfg_Click(sender As Object, e As EventArgs) Handles btnTornaMenuCfg.Click
        stato = EnumStato.MenuConfigurazione
        ResetFlags()
        nuovaTab()
        btnIndietro.Enabled = True
        btnAvanti.Enabled = False
    End Sub

    ''' <summary>
    ''' ToString uses the current culture, so the decimal separator follows the user's settings.
    ''' </summary>
    Private Function toValueStr(ByRef v As Decimal) As String
        Return v.ToString()
    End Function

    Private Function fromValueStr(ByRef str As String) As String
        Dim value As String = str
        ' Compute the comma or point character appropriate for the current culture.
        If value.Contains(",") = True Then
            value = value.Replace(",", ".")
        End If
        ' Commas are first turned into points and then all points become the UI culture's currency
        ' separator. For example, "3,25" becomes "3.25" under en-US and "3,25" under it-IT.
        value = value.Replace(".", System.Globalization.CultureInfo.CurrentUICulture.NumberFormat.CurrencyDecimalSeparator)

        Return value
    End Function

#Region "listaModuli"

    Private Sub listaModuli_ItemDragComplete(sender As Object, e As EventArgs) Handles listaModuli.ItemDragComplete
        UcS401cfgMasterBus1.Refresh()
    End Sub

    Private Sub listaModuli_MouseDown(sender As Object, e As MouseEventArgs) Handles listaModuli.MouseDown
    End Sub

    ''' <summary>
    ''' modulo is used directly as an index into clsModuleIniList.Items.
    ''' </summary>
    Private Sub listaModuli_aggiungiModulo(modulo As Integer) Handles listaModuli.aggiungiModulo
        UcS401cfgMasterBus1.AddNewModule(clsModuleIniList.Items(modulo))
    End Sub

#End Region


    Private Sub btnFunzioneAggiungi_Click(sender As Object, e As EventArgs) Handles btnFunzioneAggiungi.Click
        ' Adding is refused once the function list count equals max_funzioni.
        If clsS401cfg.ListFunzioni.Count = max_funzioni Then
            visualizzaMsgErrore(My.Resources.raggiunteMaxFunzioni, Nothing)
            Exit Sub
        End If
        UcS401funzioni1.addFunzione()
    End Sub

    Private Sub btnFunzioneElimina_Click(sender As Object, e As EventArgs) Handles btnFunzioneElimina.Click
        ' Deleting with nothing selected shows an error instead of calling DeleteSelectedItems.
        If UcS401funzioni1.SelectedCount = 0 Then
            visualizzaMsgErrore(My.Resources.msgNoFunctionSelected, Nothing)
            Exit Sub
        End If
        UcS401funzioni1.DeleteSelectedItems()
    End Sub

    ''' <summary>
    ''' A change to the bus read items rebuilds the readings list; the write handler below does the
    ''' same for writings.
    ''' </summary>
    Private Sub UcS401RWBus1_ChangedReadItems(sender As Object, e As EventArgs) Handles UcS401RWBus1.ChangedReadItems
        UcS401letture1.Initialize()
    End Sub

    Private Sub UcS401RWBus2_ChangedWriteItems(sender As Object, e As EventArgs) Handles UcS401RWBus2.ChangedWriteItems
        UcS401scritture1.Initialize()
    End Sub

    ''' <summary>
    ''' Switching autoscroll on while the value is 0 bumps it to 1, so the combo and the numeric
    ''' agree with the rule in setAutoscroll. Switching it off forces the value to 0.
    ''' </summary>
    Private Sub cmbVisAutoscrollOnOff_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbVisAutoscrollOnOff.SelectedIndexChanged
        If cmbVisAutoscrollOnOff.SelectedIndex = 0 Then
            numVisAutoscroll.Value = 0
            numVisAutoscroll.Enabled = False
        Else
            If numVisAutoscroll.Value = 0 Then
                numVisAutoscroll.Value = 1
            End If
            numVisAutoscroll.Enabled = True
        End If
    End Sub

    Private Sub btnLetturaElimina_Click(sender As Object, e As EventArgs) Handles btnLetturaElimina.Click
        If UcS401letture1.SelectedCount = 0 Then
            visualizzaMsgErrore(My.Resources.msgNoReadingSelected, Nothing)
            Exit Sub
        End If
        UcS401letture1.DeleteSelectedItems()
    End Sub

    Private Sub btnScritturaElimina_Click(sender As Object, e As EventArgs) Handles btnScritturaElimina.Click
        If UcS401scritture1.SelectedCount = 0 Then
            visualizzaMsgErrore(My.Resources.msgNoWritingSelected, Nothing)
            Exit Sub
        End If
        UcS401scritture1.DeleteSelectedItems()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the designer's component container only on explicit disposal, and before the
        ' base form is disposed.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
