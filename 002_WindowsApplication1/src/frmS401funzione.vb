''' <summary>
''' Edits a working copy of a clsFunzione in a modal dialog and writes it back to the caller's
''' object only when the user confirms with OK. Initialize fills the function list, loads the copy
''' into the controls with clsToView, and then sets ok, which the combo handlers check before they
''' act. This stops the selections made while loading from writing back too early. viewToCls reads
''' the controls back into the copy, and setTipoDato swaps in the boolean or numeric scaling
''' controls (plus thresholds for numeric) to match the data type.
''' </summary>
Public Class frmS401funzione

    ''' <summary>
    ''' The constructor is private, so the dialog can only be opened through Initialize.
    ''' </summary>
    Private Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel

        ' With these DialogResult values, either button closes the form and ShowDialog returns
        ' which one was pressed.
        btnOK.DialogResult = DialogResult.OK
        btnCancel.DialogResult = DialogResult.Cancel
    End Sub
    Public Shared Function Initialize(ByRef funzione As clsFunzione) As Boolean
        Try
            Dim frm As frmS401funzione = New frmS401funzione()
            ' All edits go to this copy, so Cancel or an exception leaves the caller's object
            ' unchanged.
            frm._funzioneTmp = New clsFunzione(funzione)

            frm.cmbFunz.Items.Clear()
            ' The list must be filled before clsToView so that setting SelectedItem can find the
            ' stored function name.
            frm.cmbFunz.Items.AddRange(clsS401cfg.GetListaFunzioniDisponibili())

            frm.clsToView()
            ' Set only after clsToView, because filling the combos there fires
            ' SelectedIndexChanged and must not call viewToCls.
            frm.ok = True
            If frm.ShowDialog() = DialogResult.OK Then
                frm.viewToCls()
                ' Copies the edited state into the caller's existing object instead of replacing
                ' the reference.
                funzione.Clone(frm._funzioneTmp)
                frm.Dispose()
                Return True
            End If
            frm.Dispose()
            Return False
        Catch ex As Exception
            ' Any exception is reported as False, the same result as Cancel.
            Return False
        End Try
    End Function
#Region "Code"
    Private ucScala As Control
    Private ucSoglie As Control
    ''' <summary>
    ''' True when the controls currently shown are the boolean scaling control; setTipoDato compares
    ''' it to skip needless rebuilds.
    ''' </summary>
    Private lastTipo As Boolean


    Private ok As Boolean = False
    'variabile di lavoro inizializzata col contenuto dell'effettiva funzione
    Private _funzioneTmp As clsFunzione

    Public Sub clsToView()
        If _funzioneTmp IsNot Nothing Then
            lblNome.Text = _funzioneTmp.nome
            txtUnitMeas.Text = _funzioneTmp.unitaMisura
            cmbFunz.SelectedItem = _funzioneTmp.nomeFunzione

            ' Operand lists are cleared and refilled on every load, because the readings offered
            ' depend on the selected function; an operand the function lacks is disabled.
            cmbOp1.Items.Clear()
            If _funzioneTmp.HasOperand1 Then
                cmbOp1.Items.AddRange(_funzioneTmp.getLettureOperando1())
                cmbOp1.SelectedItem = _funzioneTmp.op1
                cmbOp1.Enabled = True
            Else
                cmbOp1.Enabled = False
            End If

            cmbOp2.Items.Clear()
            If _funzioneTmp.HasOperand2 Then
                cmbOp2.Items.AddRange(_funzioneTmp.getLettureOperando2())
                cmbOp2.SelectedItem = _funzioneTmp.op2
                cmbOp2.Enabled = True
            Else
                cmbOp2.Enabled = False
            End If
            cmbOp3.Items.Clear()
            If _funzioneTmp.HasOperand3 Then
                cmbOp3.Items.AddRange(_funzioneTmp.getLettureOperando3())
                cmbOp3.SelectedItem = _funzioneTmp.op3
                cmbOp3.Enabled = True
            Else
                cmbOp3.Enabled = False
            End If
            setTipoDato()
        End If
    End Sub
    Public Sub viewToCls()
        If _funzioneTmp IsNot Nothing Then
            _funzioneTmp.unitaMisura = txtUnitMeas.Text
            _funzioneTmp.nomeFunzione = cmbFunz.SelectedItem
            ' After re-initializing for the chosen function, each loop copies a selected operand
            ' only if it appears in that function's list; otherwise the operand keeps the value
            ' Initialize left.
            _funzioneTmp.Initialize(_funzioneTmp.nomeFunzione)

            Dim co As String() = _funzioneTmp.getLettureOperando1
            For i As Integer = 0 To co.Length - 1
                If co(i) = cmbOp1.SelectedItem Then
                    _funzioneTmp.op1 = cmbOp1.SelectedItem
                    Exit For
                End If
            Next
            co = _funzioneTmp.getLettureOperando2
            For i As Integer = 0 To co.Length - 1
                If co(i) = cmbOp2.SelectedItem Then
                    _funzioneTmp.op2 = cmbOp2.SelectedItem
                    Exit For
                End If
            Next
            co = _funzioneTmp.getLettureOperando3
            For i As Integer = 0 To co.Length - 1
                If co(i) = cmbOp3.SelectedItem Then
                    _funzioneTmp.op3 = cmbOp3.SelectedItem
                    Exit For
                End If
            Next
            ' The scaling values are read back only when the control type on screen matches the
            ' data type, so an unmatched control is skipped until setTipoDato rebuilds it.
            If _funzioneTmp.IsBoolean Then
                If ucScala.GetType Is GetType(ucS401scalamentoBoolean) Then
                    CType(ucScala, ucS401scalamentoBoolean).viewToClsF(_funzioneTmp)
                End If
            Else
                If ucScala.GetType Is GetType(ucS401scalamentoNumero) Then
                    CType(ucScala, ucS401scalamentoNumero).viewToClsF(_funzioneTmp)
                    CType(ucSoglie, ucS401Soglie).viewToClsF(_funzioneTmp)
                End If
            End If
        End If
    End Sub
    'aggiunge o rimuove i controlli di scala e soglie per tipo Bool / Numero
    Private Sub setTipoDato()
        If _funzioneTmp IsNot Nothing Then
            Try
                If ucScala IsNot Nothing Then
                    ' If the type has not changed, the existing controls and their edits are kept.
                    If _funzioneTmp.IsBoolean = lastTipo Then Exit Sub
                    Me.Controls.Remove(ucScala)
                    Me.Controls.Remove(ucSoglie)
                    ucScala.Dispose()
                    ' The null check is needed because the boolean layout never creates a
                    ' thresholds control.
                    ucSoglie?.Dispose()
                End If
                If _funzioneTmp.IsBoolean Then
                    Dim uc As ucS401scalamentoBoolean = New ucS401scalamentoBoolean
                    uc.initF(_funzioneTmp)
                    ucScala = uc
                    ' Fixed layout: scaling at y 190, thresholds below it at y 320.
                    ucScala.Location = New Point(57, 190)
                    Me.Controls.Add(ucScala)
                    lastTipo = True
                Else
                    Dim uc As ucS401scalamentoNumero = New ucS401scalamentoNumero
                    uc.initF(_funzioneTmp)
                    ucScala = uc
                    Dim us As ucS401Soglie = New ucS401Soglie
                    us.initF(_funzioneTmp)
                    ucSoglie = us
                    ucScala.Location = New Point(57, 190)
                    Me.Controls.Add(ucScala)
                    ucSoglie.Location = New Point(57, 320)
                    Me.Controls.Add(ucSoglie)
                    lastTipo = False
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

#End Region

#Region "Controlli Funzione"
    ''' <summary>
    ''' Lowering ok keeps the combo refills in clsToView from re-entering these handlers while the
    ''' new function is stored and the form is rebuilt.
    ''' </summary>
    Private Sub cmbFunz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFunz.SelectedIndexChanged
        If _funzioneTmp IsNot Nothing AndAlso ok Then
            ok = False
            viewToCls()
            clsToView()
            ok = True
        End If
    End Sub
    ''' <summary>
    ''' Changing an operand only writes back; the layout does not change.
    ''' </summary>
    Private Sub cmbOp1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOp1.SelectedIndexChanged
        If _funzioneTmp IsNot Nothing AndAlso ok Then
            viewToCls()
        End If
    End Sub
    Private Sub cmbOp2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOp2.SelectedIndexChanged
        If _funzioneTmp IsNot Nothing AndAlso ok Then
            viewToCls()
        End If
    End Sub
    Private Sub cmbOp3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOp3.SelectedIndexChanged
        If _funzioneTmp IsNot Nothing AndAlso ok Then
            viewToCls()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Truncates to max_caratteri_unita_misura: with a limit of 10, an 11th character is cut off.
    ''' Setting Text raises this event again, but the second pass is already within the limit, so it
    ''' stops.
    ''' </summary>
    Private Sub txtUnitMeas_TextChanged(sender As Object, e As EventArgs) Handles txtUnitMeas.TextChanged
        If _funzioneTmp IsNot Nothing Then
            Dim newVal As String = txtUnitMeas.Text
            If newVal.Length > max_caratteri_unita_misura Then
                newVal = newVal.Substring(0, max_caratteri_unita_misura)
            End If

            txtUnitMeas.Text = newVal
            _funzioneTmp.unitaMisura = newVal
        End If


    End Sub
    Private Sub btnUnitMeas_Click(sender As Object, e As EventArgs) Handles btnUnitMeas.Click
        If _funzioneTmp IsNot Nothing Then
            Try
                ' The picker is modeless and is placed relative to this form; each character it
                ' raises goes to aggiungiCarattereUnitaMisura.
                Dim form As frmCaratteriSpeciali = New frmCaratteriSpeciali(Me.Location, Me.Size)
                'gestisco l' evento dell'' aggiunta di un carattere 
                AddHandler form.aggiungiCarattere, AddressOf aggiungiCarattereUnitaMisura
                form.Show()
            Catch ex As Exception

            End Try
        End If

    End Sub
    'Aggiunge il carattere speciale al testo già presente
    Sub aggiungiCarattereUnitaMisura(ByVal ch As String)
        ' Appends at the end of the text rather than at the caret; the TextChanged handler then
        ' enforces the length limit.
        txtUnitMeas.Text = txtUnitMeas.Text & ch
    End Sub
End Class
