' User control that edits one clsFunzione: digit count, visibility, scale and offset, each of the
' last two as integer or float. initF keeps a reference to the object and loads its values into
' the controls. viewToClsF copies every control value back into a given object. The two combo
' handlers write only the float flags onto the stored object as soon as the selection changes, and
' switch the matching numeric box between 0 and 5 decimal places.
Imports System.Windows.Forms

Public Class ucS401scalamentoNumero
    Dim _function As clsFunzione

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' _function is assigned before the combo indexes are set, so the SelectedIndexChanged handlers
    ''' fire during loading and write the same flag back. Assigning Value throws
    ''' ArgumentOutOfRangeException if scale or offset lies outside the numeric box's
    ''' Minimum/Maximum.
    ''' </summary>
    Public Sub initF(ByRef f As clsFunzione)
        _function = f
        Me.BackColor = System.Drawing.Color.Transparent

        cmbNcifre.SelectedIndex = f.nCifre
        chkVisualizza.Checked = f.visualizza
        chkMedia.Visible = False

        If f.tipoScalaIsFloat Then
            cmbTipoScala.SelectedIndex = 1
            numScala.Value = f.scale
            numScala.DecimalPlaces = 5
        Else
            cmbTipoScala.SelectedIndex = 0
            numScala.Value = f.scale
            numScala.DecimalPlaces = 0
        End If

        If f.tipoOffsetIsFloat Then
            cmbTipoOffset.SelectedIndex = 1
            numOffset.Value = f.offset
            numOffset.DecimalPlaces = 5
        Else
            cmbTipoOffset.SelectedIndex = 0
            numOffset.Value = f.offset
            numOffset.DecimalPlaces = 0
        End If

    End Sub

    Public Sub viewToClsF(ByRef f As clsFunzione)
        f.nCifre = cmbNcifre.SelectedIndex
        f.visualizza = chkVisualizza.Checked
        ' Index 0 means integer and any other index means float, the same rule the change handlers
        ' use.
        If cmbTipoScala.SelectedIndex = 0 Then
            f.tipoScalaIsFloat = False
        Else
            f.tipoScalaIsFloat = True
        End If
        f.scale = numScala.Value
        If cmbTipoOffset.SelectedIndex = 0 Then
            f.tipoOffsetIsFloat = False
        Else
            f.tipoOffsetIsFloat = True
        End If
        f.offset = numOffset.Value
    End Sub

    Private Sub cmbTipoScala_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoScala.SelectedIndexChanged
        If _function IsNot Nothing Then
            _function.tipoScalaIsFloat = cmbTipoScala.SelectedIndex > 0
            numScala.DecimalPlaces = IIf(_function.tipoScalaIsFloat, 5, 0)
        End If
    End Sub

    Private Sub cmbTipoOffset_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoOffset.SelectedIndexChanged
        If _function IsNot Nothing Then
            _function.tipoOffsetIsFloat = cmbTipoOffset.SelectedIndex > 0
            numOffset.DecimalPlaces = IIf(_function.tipoOffsetIsFloat, 5, 0)
        End If
    End Sub

End Class
