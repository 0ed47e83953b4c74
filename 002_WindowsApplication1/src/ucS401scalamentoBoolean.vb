''' <summary>
''' Copies two display settings between a clsLettura or clsFunzione and this control: visibility in
''' the check box and the logic mode in a combo, where index 0 means normal logic and index 1
''' inverted. init and initF load the object and make the background transparent; viewToCls and
''' viewToClsF write back, treating any index other than 0 as inverted.
''' </summary>
Public Class ucS401scalamentoBoolean

    Public Sub init(ByRef l As clsLettura)
        BackColor = Color.Transparent
        chkVisualizza.Checked = l.visualizza
        If l.logicaInvertita Then
            cmbLogica.SelectedIndex = 1
        Else
            cmbLogica.SelectedIndex = 0
        End If
    End Sub
    Public Sub viewToCls(ByRef l As clsLettura)
        l.visualizza = chkVisualizza.Checked
        If cmbLogica.SelectedIndex = 0 Then
            l.logicaInvertita = False
        Else
            l.logicaInvertita = True
        End If
    End Sub

    Public Sub initF(ByRef l As clsFunzione)
        BackColor = Color.Transparent
        chkVisualizza.Checked = l.visualizza
        If l.logicaInvertita Then
            cmbLogica.SelectedIndex = 1
        Else
            cmbLogica.SelectedIndex = 0
        End If
    End Sub
    Public Sub viewToClsF(ByRef l As clsFunzione)
        l.visualizza = chkVisualizza.Checked
        If cmbLogica.SelectedIndex = 0 Then
            l.logicaInvertita = False
        Else
            l.logicaInvertita = True
        End If
    End Sub

End Class
