''' <summary>
''' Modal dialog that edits one clsScrittura write setting: register, data type and threshold
''' trigger. Initialize copies the caller's object into _scrittura, fills the static lists, draws
''' the controls with clsToView, then shows the form. The caller's object is updated only when the
''' user confirms with OK. Most control events rebuild the whole view by running viewToCls and then
''' clsToView, with _ok cleared meanwhile. The threshold, trigger value, address and bit controls
''' write their single field straight into _scrittura with no redraw.
''' </summary>
Public Class frmS401scrittura
    Dim _scrittura As clsScrittura
    Dim _ok As Boolean = False

    ''' <summary>
    ''' The constructor is private, so the form can only be built through Initialize, which loads
    ''' _scrittura before any event handler can act on it.
    ''' </summary>
    Private Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel

        ' Giving the buttons DialogResult values lets ShowDialog close and return OK or Cancel
        ' without click handlers.
        btnOK.DialogResult = Windows.Forms.DialogResult.OK
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The return value keeps its Boolean default of False unless the user confirms with OK.
    ''' </summary>
    Public Shared Function Initialize(ByRef scrittura As clsScrittura) As Boolean
        Dim dlg As New frmS401scrittura

        ' Edits go to a new copy, so Cancel leaves the caller's object untouched.
        dlg._scrittura = New clsScrittura(scrittura)

        dlg.lblModulo.Text = dlg._scrittura.nomeModulo
        dlg.cmbFL.Items.Clear()
        dlg.cmbFL.Items.AddRange(clsS401cfg.LFNames)

        dlg.clsToView()
        ' _ok becomes True only after the first clsToView, so change events fired while the
        ' controls are being filled exit early.
        dlg._ok = True

        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' On OK the edited copy is handed to the caller's object through its Clone method.
            scrittura.Clone(dlg._scrittura)
            Initialize = True
        End If
        ' ShowDialog does not dispose the form on close, so it is disposed here.
        dlg.Dispose()
    End Function

    Private Sub clsToView()
        cmbFL.SelectedItem = _scrittura.nomeFL
        ' An empty register name marks a custom register, which is entry 0 of cmbRegistro; named
        ' registers follow from index 1.
        Dim usaRegCustom As Boolean = _scrittura.nomeRegistro.Length = 0
        Dim [boolean] As Boolean = _scrittura.IsBooleanFL

        cmbRegistro.Items.Clear()
        cmbRegistro.Items.Add(My.Resources.RegistroCustom)
        cmbRegistro.Items.AddRange(_scrittura.GetRegistriByType([boolean]))

        If usaRegCustom Then
            cmbRegistro.SelectedIndex = 0
            cmbTipoReg.Enabled = True
            numAddr.Enabled = True
            numBit.Enabled = True
        Else
            cmbRegistro.SelectedItem = _scrittura.nomeRegistro
            cmbTipoReg.Enabled = False
            numAddr.Enabled = False
            numBit.Enabled = False

            ' For a named register the object is re-initialised from that name before its address
            ' and bit are shown.
            _scrittura.Initialize(_scrittura.nomeRegistro)
        End If

        numAddr.Value = _scrittura.regAddr
        numBit.Value = _scrittura.regBit

        If [boolean] Then
            numBit.Visible = True
            lblBit.Visible = True

            cmbTipoDato.Enabled = False
            cmbTipoDato.Items.Clear()
            cmbTipoDato.Items.Add(My.Resources.tipoBoolean)
            _scrittura.tipoDato = 0

            cmbTipoReg.SelectedIndex = _scrittura.tipoRegistro

        Else
            ' With a non-boolean FL a coil register type is replaced by a holding register.
            If _scrittura.tipoRegistro = clsScrittura.EnumFunzioniModbus.CoilRegister Then _scrittura.tipoRegistro = clsScrittura.EnumFunzioniModbus.HoldingRegister
        End If

        If _scrittura.IsBoolean Then
            If _scrittura.tipoRegistro = clsScrittura.EnumFunzioniModbus.CoilRegister Then
                numBit.Visible = False
                lblBit.Visible = False
            Else
                numBit.Visible = True
                lblBit.Visible = True
            End If

            cmbTipoDato.Enabled = False
            cmbTipoDato.Items.Clear()
            cmbTipoDato.Items.Add(My.Resources.tipoBoolean)
        Else
            numBit.Visible = False
            lblBit.Visible = False

            cmbTipoDato.Items.Clear()
            cmbTipoDato.Items.Add(My.Resources.tipoInteger)
            cmbTipoDato.Items.Add(My.Resources.tipoLongMSW)
            cmbTipoDato.Items.Add(My.Resources.tipoLongLSW)
            cmbTipoDato.Items.Add(My.Resources.tipoFloatMSW)
            cmbTipoDato.Items.Add(My.Resources.tipoFloatLSW)

            If usaRegCustom Then
                cmbTipoDato.Enabled = True
            Else
                cmbTipoDato.Enabled = False
            End If
        End If

        cmbTipoReg.SelectedIndex = _scrittura.tipoRegistro
        cmbTipoDato.SelectedIndex = _scrittura.tipoDato


        If _scrittura.IsSourceFunzione Then
            ' The trigger group is shown only if the related function has its upper or lower
            ' threshold active. The And keeps triggerEnable False when neither threshold is on.
            Dim area As Boolean = _scrittura.RelatedFunction.sogliaSupAttiva Or _scrittura.RelatedFunction.sogliaInfAttiva
            gbTrigger.Visible = area
            _scrittura.triggerEnable = _scrittura.triggerEnable And area
        Else
            gbTrigger.Visible = False
            _scrittura.triggerEnable = False
        End If

        If _scrittura.tipoRegistro = clsScrittura.EnumFunzioniModbus.CoilRegister Then
            ' Removing index 2 twice drops the third and fourth modes, so a coil has two trigger
            ' modes. Any stored mode above 1 is reset to WriteBooleanTrue so the SelectedIndex set
            ' below stays in range.
            If cmbTriggerMode.Items.Count = 4 Then
                cmbTriggerMode.Items.RemoveAt(2)
                cmbTriggerMode.Items.RemoveAt(2)
            End If
            If _scrittura.triggerMode > 1 Then _scrittura.triggerMode = clsScrittura.EnumTriggerMode.WriteBooleanTrue
        Else
            ' Other register types restore the two word and value modes when only the two coil
            ' modes are listed.
            If cmbTriggerMode.Items.Count = 2 Then
                cmbTriggerMode.Items.Add(My.Resources.cmbTriggerModeWriteWord)
                cmbTriggerMode.Items.Add(My.Resources.cmbTriggerModeWriteValue)
            End If
        End If

        cmbTriggerMode.SelectedIndex = _scrittura.triggerMode
        chkTriggerEnable.Checked = _scrittura.triggerEnable
        cmbTriggerSoglia.SelectedIndex = _scrittura.triggerSoglia
        numTriggerValue.Value = _scrittura.triggerValue

        If _scrittura.triggerEnable Then
            cmbTriggerMode.Enabled = True
            cmbTriggerSoglia.Enabled = True

            ' The numeric trigger value is shown only when triggering is on and the mode is
            ' WriteWord.
            If _scrittura.triggerMode = clsScrittura.EnumTriggerMode.WriteWord Then
                numTriggerValue.Visible = True
                lblTriggerWord.Visible = True
            Else
                numTriggerValue.Visible = False
                lblTriggerWord.Visible = False
            End If
        Else
            cmbTriggerMode.Enabled = False
            cmbTriggerSoglia.Enabled = False
            numTriggerValue.Visible = False
            lblTriggerWord.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Da chiamare quando cambia un controllo senza necessità di fare verifiche
    ''' </summary>
    Public Sub viewToCls()
        _scrittura.nomeFL = cmbFL.SelectedItem
        _scrittura.triggerEnable = chkTriggerEnable.Checked
        _scrittura.triggerMode = cmbTriggerMode.SelectedIndex
        _scrittura.triggerSoglia = cmbTriggerSoglia.SelectedIndex
        _scrittura.triggerValue = numTriggerValue.Value

        ' Index 0 is the custom entry added first in clsToView.
        Dim usaRegCustom As Boolean = cmbRegistro.SelectedIndex = 0
        Dim [boolean] As Boolean = _scrittura.IsBooleanFL

        If usaRegCustom Then
            _scrittura.nomeRegistro = ""
            _scrittura.tipoRegistro = cmbTipoReg.SelectedIndex
            _scrittura.regAddr = numAddr.Value
            _scrittura.regBit = numBit.Value

            ' A coil type is kept only when the FL is boolean or TriggerForceBoolean is set;
            ' otherwise it becomes a holding register.
            If _scrittura.tipoRegistro = clsScrittura.EnumFunzioniModbus.CoilRegister Then If Not ([boolean] Or _scrittura.TriggerForceBoolean) Then _scrittura.tipoRegistro = clsScrittura.EnumFunzioniModbus.HoldingRegister
        Else
            Dim regs() As String = _scrittura.GetRegistriByType(_scrittura.IsBooleanFL)

            Dim i As Integer

            For i = 0 To regs.Length - 1
                If regs(i) = cmbRegistro.SelectedItem Then
                    ' A name is accepted only if a copy with the trigger turned off gives the same
                    ' IsBoolean result as the current object.
                    If (New clsScrittura(_scrittura) With {.triggerEnable = False}).IsBoolean = _scrittura.IsBoolean Then
                        _scrittura.nomeRegistro = regs(i)
                        Exit For
                    End If
                End If
            Next
            ' After a full loop without Exit For, i equals regs.Length; with an empty list the
            ' loop never runs and i is 0, which also equals the length. In both cases the register
            ' falls back to custom.
            If i = regs.Length Then
                _scrittura.nomeRegistro = ""

            End If
        End If

        ' A boolean write always stores data type 0; otherwise the combo index is stored.
        If _scrittura.IsBoolean Then
            _scrittura.tipoDato = 0
        Else
            _scrittura.tipoDato = cmbTipoDato.SelectedIndex

        End If
    End Sub


    Private Sub cmbRegistro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRegistro.SelectedIndexChanged
        ' _ok is cleared so the control changes made by clsToView do not re-enter this handler or
        ' the other rebuilding handlers.
        If _scrittura Is Nothing OrElse Not _ok Then Exit Sub
        _ok = False
        viewToCls()
        clsToView()
        _ok = True
    End Sub

    Private Sub cmbTipoReg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoReg.SelectedIndexChanged
        If _scrittura Is Nothing OrElse Not _ok Then Exit Sub
        _ok = False
        viewToCls()
        clsToView()
        _ok = True
    End Sub

    Private Sub cmbTipoDato_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoDato.SelectedIndexChanged
        If _scrittura Is Nothing Then Exit Sub
    End Sub

    Private Sub cmbFL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFL.SelectedIndexChanged
        If _scrittura Is Nothing OrElse Not _ok Then Exit Sub
        _ok = False
        viewToCls()
        clsToView()
        _ok = True
    End Sub

    Private Sub cmbTriggerMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTriggerMode.SelectedIndexChanged
        If _scrittura Is Nothing OrElse Not _ok Then Exit Sub
        _ok = False
        viewToCls()
        clsToView()
        _ok = True
    End Sub

    Private Sub chkTriggerEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkTriggerEnable.CheckedChanged
        If _scrittura Is Nothing OrElse Not _ok Then Exit Sub
        _ok = False
        viewToCls()
        clsToView()
        _ok = True
    End Sub

    Private Sub cmbTriggerSoglia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTriggerSoglia.SelectedIndexChanged
        If _scrittura Is Nothing Then Exit Sub
        ' The threshold index is written directly with no redraw, since it changes no other
        ' control.
        _scrittura.triggerSoglia = cmbTriggerSoglia.SelectedIndex
    End Sub

    Private Sub numTriggerValue_ValueChanged(sender As Object, e As EventArgs) Handles numTriggerValue.ValueChanged
        If _scrittura Is Nothing Then Exit Sub
        _scrittura.triggerValue = numTriggerValue.Value
    End Sub


    Private Sub numAddr_ValueChanged(sender As Object, e As EventArgs) Handles numAddr.ValueChanged
        If _scrittura Is Nothing Then Exit Sub
        ' Address and bit are written directly; viewToCls reads them again only for a custom
        ' register.
        _scrittura.regAddr = numAddr.Value
    End Sub

    Private Sub numBit_ValueChanged(sender As Object, e As EventArgs) Handles numBit.ValueChanged
        If _scrittura Is Nothing Then Exit Sub
        _scrittura.regBit = numBit.Value
    End Sub
End Class
