''' <summary>
''' Edits one reading in a modal dialog by working on a copy, so the caller's object changes only
''' when the user confirms. Initialize copies the reading, loads the copy into the controls, and
''' calls setTipoDato to pick which options apply. Each change handler writes its control's new
''' value straight into the copy. Changing the register type calls setTipoDato again, which rebuilds
''' the data-type list and swaps between the boolean and numeric option groups. On OK the copy is
''' cloned back into the caller's reading.
''' </summary>
Public Class frmS401lettura

    Private _letturaTmp As clsLettura
    Private Sub New()
        InitializeComponent()
        ' MaxLength limits only what the user types; text appended in code through
        ' aggiungiCarattereUnitaMisura is not cut off.
        txtUnitMeas.MaxLength = max_caratteri_unita_misura
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        ' Giving the buttons a DialogResult closes the modal dialog with that result, so
        ' btnOK_Click needs no code; Enter and Esc trigger the same buttons.
        btnOK.DialogResult = Windows.Forms.DialogResult.OK
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Public Shared Function Initialize(ByRef lettura As clsLettura) As Boolean
        Dim frm As New frmS401lettura
        ' The copy keeps the edits away from the caller's object if the dialog is cancelled.
        frm._letturaTmp = New clsLettura(lettura)
        ' Assigning these controls raises their change handlers, which write back the values they
        ' were just loaded from.
        frm.numAddr.Value = frm._letturaTmp.regAddr
        frm.lblNome.Text = frm._letturaTmp.nome
        frm.txtUnitMeas.Text = frm._letturaTmp.unitaMisura


        frm.setTipoDato()

        If frm.ShowDialog() = DialogResult.OK Then
            lettura.Clone(frm._letturaTmp)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here. The
        ' function returns True whether the user confirmed or cancelled.
        frm.Dispose()
        Return True
    End Function

    Private Sub setTipoDato()
        Dim vis As Boolean
        ' When the reading already has a register name, its register type, address and data type
        ' are locked.
        vis = _letturaTmp.nomeRegistro.Length = 0
        cmbTipoReg.Enabled = vis
        numAddr.Enabled = vis
        cmbTipoDato.Enabled = vis

        cmbTipoDato.Items.Clear()
        If _letturaTmp.IsBoolean() Then
            cmbTipoDato.Items.Add(My.Resources.tipoBoolean)
            cmbTipoDato.Enabled = False
        Else
            cmbTipoDato.Items.Add(My.Resources.tipoInteger)
            cmbTipoDato.Items.Add(My.Resources.tipoLongMSW)
            cmbTipoDato.Items.Add(My.Resources.tipoLongLSW)
            cmbTipoDato.Items.Add(My.Resources.tipoFloatMSW)
            cmbTipoDato.Items.Add(My.Resources.tipoFloatLSW)
        End If
        ' PER PRECAUZIONE
        If _letturaTmp.tipoDato >= cmbTipoDato.Items.Count Then
            _letturaTmp.tipoDato = 0
        End If
        cmbTipoDato.SelectedIndex = _letturaTmp.tipoDato

        ' If this changes the index, cmbTipoReg_SelectedIndexChanged calls setTipoDato again. That
        ' inner call sets the same index, so it raises no further event and the recursion stops.
        cmbTipoReg.SelectedIndex = _letturaTmp.tipoRegistro


        If _letturaTmp.IsBoolean() Then
            DratefenGroupBoxNumeric.Visible = False
            chkVisualizzaBool.Checked = _letturaTmp.visualizza
            If _letturaTmp.logicaInvertita Then
                ' Index 0 is normal logic and index 1 is inverted logic, matching
                ' cmbLogica_SelectedIndexChanged.
                cmbLogica.SelectedIndex = 1
            Else
                cmbLogica.SelectedIndex = 0
            End If
            DratefenGroupBoxBoolean.Visible = True
        Else
            DratefenGroupBoxBoolean.Visible = False
            cmbNcifre.SelectedIndex = _letturaTmp.nCifre
            chkVisualizzaNum.Checked = _letturaTmp.visualizza
            chkMedia.Visible = True
            chkMedia.Checked = _letturaTmp.mediaOn
            If _letturaTmp.tipoScalaIsFloat Then
                cmbTipoScala.SelectedIndex = 1
                ' DecimalPlaces is set before Value so the loaded number is shown at the precision
                ' of its type. Value throws if the number lies outside the control's Minimum and
                ' Maximum.
                numScala.DecimalPlaces = 5
                numScala.Value = _letturaTmp.scale
            Else
                cmbTipoScala.SelectedIndex = 0
                numScala.DecimalPlaces = 0
                numScala.Value = _letturaTmp.scale
            End If
            If _letturaTmp.tipoOffsetIsFloat Then
                cmbTipoOffset.SelectedIndex = 1
                numOffset.DecimalPlaces = 5
                numOffset.Value = _letturaTmp.offset

            Else
                cmbTipoOffset.SelectedIndex = 0
                numOffset.DecimalPlaces = 0
                numOffset.Value = _letturaTmp.offset

            End If
            DratefenGroupBoxNumeric.Visible = True
        End If
    End Sub

    Private Sub btnUnitMeas_Click(sender As Object, e As System.EventArgs) Handles btnUnitMeas.Click
        Try

            ' The character picker opens without blocking, at a position taken from this form's
            ' location and size. Any exception raised while opening it is caught and ignored.
            Dim form As New frmCaratteriSpeciali(Me.Location, Me.Size)
            AddHandler form.aggiungiCarattere, AddressOf aggiungiCarattereUnitaMisura
            form.Show()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Called by the picker for each chosen character. Setting Text raises txtUnitMeas_TextChanged,
    ''' which stores the new unit in the copy.
    ''' </summary>
    Public Sub aggiungiCarattereUnitaMisura(ByVal ch As String)
        txtUnitMeas.Text = txtUnitMeas.Text & ch
    End Sub
    Private Sub txtUnitMeas_TextChanged(sender As Object, e As System.EventArgs) Handles txtUnitMeas.TextChanged
        ' The null checks skip writes that happen before Initialize has assigned the copy.
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.unitaMisura = txtUnitMeas.Text
        End If
    End Sub

    Private Sub cmbTipoDato_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTipoDato.SelectedIndexChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.tipoDato = cmbTipoDato.SelectedIndex
        End If
    End Sub

    Private Sub cmbTipoReg_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTipoReg.SelectedIndexChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.tipoRegistro = cmbTipoReg.SelectedIndex
            setTipoDato()
        End If
    End Sub
    Private Sub numAddr_ValueChanged(sender As Object, e As System.EventArgs) Handles numAddr.ValueChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.regAddr = numAddr.Value
        End If
    End Sub

    Private Sub chkVisualizzaBool_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkVisualizzaBool.CheckedChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.visualizza = chkVisualizzaBool.Checked
        End If
    End Sub

    Private Sub chkMedia_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkMedia.CheckedChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.mediaOn = chkMedia.Checked
        End If
    End Sub

    Private Sub chkVisualizzaNum_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkVisualizzaNum.CheckedChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.visualizza = chkVisualizzaNum.Checked
        End If
    End Sub

    Private Sub cmbLogica_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbLogica.SelectedIndexChanged
        If Not (_letturaTmp Is Nothing) Then
            ' Any index above 0 counts as inverted logic.
            _letturaTmp.logicaInvertita = cmbLogica.SelectedIndex > 0
        End If
    End Sub

    Private Sub cmbNcifre_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbNcifre.SelectedIndexChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.nCifre = cmbNcifre.SelectedIndex
        End If
    End Sub

    Private Sub cmbTipoOffset_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTipoOffset.SelectedIndexChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.tipoOffsetIsFloat = cmbTipoOffset.SelectedIndex > 0
            ' Switching between integer and float changes only the shown precision. The stored
            ' offset keeps the control's current value.
            numOffset.DecimalPlaces = IIf(_letturaTmp.tipoOffsetIsFloat, 5, 0)
        End If
    End Sub

    Private Sub cmbTipoScala_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTipoScala.SelectedIndexChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.tipoScalaIsFloat = cmbTipoScala.SelectedIndex > 0
            numScala.DecimalPlaces = IIf(_letturaTmp.tipoScalaIsFloat, 5, 0)
        End If
    End Sub

    Private Sub numOffset_ValueChanged(sender As Object, e As System.EventArgs) Handles numOffset.ValueChanged
        If Not (_letturaTmp Is Nothing) Then
            _letturaTmp.offset = numOffset.Value
        End If
    End Sub
    Private Sub numScala_ValueChanged(sender As Object, e As System.EventArgs) Handles numScala.ValueChanged
        ' Writes the scale into the copy. Unlike the other handlers, it does not first check that
        ' the copy exists.
        _letturaTmp.scale = numScala.Value
    End Sub
    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click

    End Sub
End Class
