''' <summary>
''' Edits a lower and an upper threshold of a clsFunzione, each with an optional hysteresis, through
''' paired checkboxes, numeric fields and data-type combos. initF copies the object's values into
''' the controls and keeps a reference to the object. viewToClsF copies the controls back into a
''' given object. Checkbox events call refreshView, which enables or hides the dependent controls.
''' Combo events write the chosen type straight into the stored object and switch the matching
''' numeric field to five decimals for FloatType and none otherwise.
''' </summary>
Public Class ucS401Soglie

    ''' <summary>
    ''' Stays Nothing until initF runs, and the combo handlers test it, so selection changes made
    ''' before initialisation touch no object.
    ''' </summary>
    Private _function As clsFunzione

    Public Sub New()
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Public Sub initF(ByRef f As clsFunzione)
        ' Assigned first because setting SelectedIndex below raises SelectedIndexChanged, whose
        ' handler writes the same type back into this object and sets DecimalPlaces again.
        _function = f
        Me.BackColor = Color.Transparent
        ' Setting Checked raises CheckedChanged only when the value actually changes. The final
        ' refreshView call is therefore still needed to lay out the controls when every checkbox
        ' keeps its designer state.
        Me.chkInfValEnable.Checked = f.sogliaInfAttiva
        ' The combo index is read as the enum value, so FloatType gives 5 decimal places and any
        ' other type gives 0.
        Me.numInfVal.DecimalPlaces = IIf(_function.sogliaInfTipoDato = clsFunzione.EnumSogliaTipoDato.FloatType, 5, 0)
        ' NumericUpDown throws if Value lies outside its Minimum and Maximum, so the stored
        ' threshold must fit the range set on the control.
        Me.numInfVal.Value = f.sogliaInf
        Me.cmbInfValTipoDato.SelectedIndex = f.sogliaInfTipoDato
        Me.chkInfIstEnable.Checked = f.sogliaInfIsteresiAttiva
        Me.numInfIst.DecimalPlaces = IIf(_function.sogliaInfIsteresiTipoDato = clsFunzione.EnumSogliaTipoDato.FloatType, 5, 0)
        Me.numInfIst.Value = f.sogliaInfIsteresi
        Me.cmbInfIstTipoDato.SelectedIndex = f.sogliaInfIsteresiTipoDato

        Me.chkSupValEnable.Checked = f.sogliaSupAttiva
        Me.numSupVal.DecimalPlaces = IIf(_function.sogliaSupTipoDato = clsFunzione.EnumSogliaTipoDato.FloatType, 5, 0)
        Me.numSupVal.Value = f.sogliaSup
        Me.cmbSupValTipoDato.SelectedIndex = f.sogliaSupTipoDato
        Me.chkSupIstEnable.Checked = f.sogliaSupIsteresiAttiva
        Me.numSupIst.DecimalPlaces = IIf(_function.sogliaSupIsteresiTipoDato = clsFunzione.EnumSogliaTipoDato.FloatType, 5, 0)
        Me.numSupIst.Value = f.sogliaSupIsteresi
        Me.cmbSupIstTipoDato.SelectedIndex = f.sogliaSupIsteresiTipoDato
        Me.refreshView()
    End Sub

    Private Sub refreshView()
        ' se valore abilitato
        If (Me.chkInfValEnable.Checked) Then
            Me.numInfVal.Enabled = True
            Me.cmbInfValTipoDato.Enabled = True
            Me.chkInfIstEnable.Visible = True
            Me.lblInfIst.Visible = True
            Me.lblInfIstEnable.Visible = True
            Me.lblInfIstTipoDato.Visible = True


            ' se istere abilitato 
            Me.numInfIst.Visible = True
            Me.cmbInfIstTipoDato.Visible = True
            If (Me.chkInfIstEnable.Checked) Then
                Me.numInfIst.Enabled = True
                Me.cmbInfIstTipoDato.Enabled = True
            Else
                Me.numInfIst.Enabled = False
                Me.cmbInfIstTipoDato.Enabled = False

            End If
        Else
            Me.chkInfIstEnable.Visible = False
            Me.numInfVal.Enabled = False
            Me.cmbInfValTipoDato.Enabled = False
            Me.numInfIst.Visible = False
            Me.cmbInfIstTipoDato.Visible = False
            Me.lblInfIst.Visible = False
            lblInfIstEnable.Visible = False
            lblInfIstTipoDato.Visible = False
        End If

        ' Applies the same rules as the lower block to the upper threshold.
        If (Me.chkSupValEnable.Checked) Then
            Me.numSupVal.Enabled = True
            Me.cmbSupValTipoDato.Enabled = True

            Me.chkSupIstEnable.Visible = True
            Me.lblSupIst.Visible = True
            Me.lblSupIstEnable.Visible = True
            Me.lblSupIstTipoDato.Visible = True


            ' se istere abilitato 
            Me.numSupIst.Visible = True
            Me.cmbSupIstTipoDato.Visible = True
            If (Me.chkSupIstEnable.Checked) Then
                Me.numSupIst.Enabled = True
                Me.cmbSupIstTipoDato.Enabled = True
            Else
                Me.numSupIst.Enabled = False
                Me.cmbSupIstTipoDato.Enabled = False

            End If
        Else
            Me.chkSupIstEnable.Visible = False
            Me.numSupVal.Enabled = False
            Me.cmbSupValTipoDato.Enabled = False
            Me.numSupIst.Visible = False
            Me.cmbSupIstTipoDato.Visible = False
            Me.lblSupIst.Visible = False
            Me.lblSupIstEnable.Visible = False
            Me.lblSupIstTipoDato.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Writes every control into f, which need not be the object given to initF. The type combos
    ''' have already updated that object live, but the values and flags reach it only here.
    ''' </summary>
    Public Sub viewToClsF(ByRef f As clsFunzione)
        f.sogliaInfAttiva = Me.chkInfValEnable.Checked
        ' Converting Decimal to Single keeps about seven significant digits, so a five-decimal
        ' entry such as 12345.67891 is stored as roughly 12345.6787.
        f.sogliaInf = System.Convert.ToSingle(Me.numInfVal.Value)
        ' The index is cast to the enum unchanged, so the combo's item order must follow the enum
        ' order. An index of -1, with nothing selected, would be cast as it is.
        f.sogliaInfTipoDato = CType(Me.cmbInfValTipoDato.SelectedIndex, clsFunzione.EnumSogliaTipoDato)
        f.sogliaInfIsteresiAttiva = Me.chkInfIstEnable.Checked
        f.sogliaInfIsteresi = System.Convert.ToSingle(Me.numInfIst.Value)
        f.sogliaInfIsteresiTipoDato = CType(Me.cmbInfIstTipoDato.SelectedIndex, clsFunzione.EnumSogliaTipoDato)
        f.sogliaSupAttiva = Me.chkSupValEnable.Checked
        f.sogliaSup = System.Convert.ToSingle(Me.numSupVal.Value)
        f.sogliaSupTipoDato = CType(Me.cmbSupValTipoDato.SelectedIndex, clsFunzione.EnumSogliaTipoDato)
        f.sogliaSupIsteresiAttiva = Me.chkSupIstEnable.Checked
        f.sogliaSupIsteresi = System.Convert.ToSingle(Me.numSupIst.Value)
        f.sogliaSupIsteresiTipoDato = CType(Me.cmbSupIstTipoDato.SelectedIndex, clsFunzione.EnumSogliaTipoDato)
    End Sub

    ''' <summary>
    ''' All four checkbox handlers only re-run refreshView, and none of them writes to the object.
    ''' </summary>
    Private Sub chkInfValEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInfValEnable.CheckedChanged
        Me.refreshView()
    End Sub

    Private Sub chkInfIstEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInfIstEnable.CheckedChanged
        Me.refreshView()
    End Sub

    Private Sub chkSupValEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSupValEnable.CheckedChanged
        Me.refreshView()
    End Sub

    Private Sub chkSupIstEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSupIstEnable.CheckedChanged
        Me.refreshView()
    End Sub

    ''' <summary>
    ''' Unlike the checkboxes, a type change is written into the stored object at once and reformats
    ''' the matching numeric field.
    ''' </summary>
    Private Sub cmbInfValTipoDato_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInfValTipoDato.SelectedIndexChanged
        If _function IsNot Nothing Then
            _function.sogliaInfTipoDato = Me.cmbInfValTipoDato.SelectedIndex
            Me.numInfVal.DecimalPlaces = IIf(_function.sogliaInfTipoDato = clsFunzione.EnumSogliaTipoDato.FloatType, 5, 0)
        End If
    End Sub

    Private Sub cmbInfIstTipoDato_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInfIstTipoDato.SelectedIndexChanged
        If _function IsNot Nothing Then
            _function.sogliaInfIsteresiTipoDato = Me.cmbInfIstTipoDato.SelectedIndex
            Me.numInfIst.DecimalPlaces = IIf(_function.sogliaInfIsteresiTipoDato = clsFunzione.EnumSogliaTipoDato.FloatType, 5, 0)
        End If
    End Sub

    Private Sub cmbSupValTipoDato_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSupValTipoDato.SelectedIndexChanged
        If _function IsNot Nothing Then
            _function.sogliaSupTipoDato = Me.cmbSupValTipoDato.SelectedIndex
            Me.numSupVal.DecimalPlaces = IIf(_function.sogliaSupTipoDato = clsFunzione.EnumSogliaTipoDato.FloatType, 5, 0)
        End If
    End Sub

    Private Sub cmbSupIstTipoDato_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSupIstTipoDato.SelectedIndexChanged
        If _function IsNot Nothing Then
            _function.sogliaSupIsteresiTipoDato = Me.cmbSupIstTipoDato.SelectedIndex
            Me.numSupIst.DecimalPlaces = IIf(_function.sogliaSupIsteresiTipoDato = clsFunzione.EnumSogliaTipoDato.FloatType, 5, 0)
        End If
    End Sub

End Class
