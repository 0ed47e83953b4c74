''' <summary>
''' Lets the user choose which of a module's read or write registers are part of the shared
''' clsS401cfg configuration, shown as a checklist. Initialize builds the dialog and pre-checks the
''' registers that already have a configuration entry, keeping those entries in a snapshot. It then
''' shows the dialog modally. On OK it compares the final check states with that snapshot, removing
''' entries that were unchecked and creating entries for newly checked registers. While the dialog
''' is visible, ItemCheck compares the projected configuration size with the limits and disables OK
''' when a limit is exceeded.
''' </summary>
Public Class frmSetLettureScritture
    Enum EnumSettingType
        Reading
        Writing
    End Enum

    ''' <summary>
    ''' The constructor is private, so callers must go through Initialize. The button DialogResult
    ''' values make either button close the modal dialog with that result, and Accept/CancelButton
    ''' bind them to Enter and Esc.
    ''' </summary>
    Private Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
        btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private _settingType As EnumSettingType
    ''' <summary>
    ''' Holds the number of boxes checked from the existing configuration. ItemCheck subtracts it so
    ''' that those entries, already counted in the configuration list, are not counted twice.
    ''' </summary>
    Private _initialSelectedItems As Integer = 0

    Public Shared Function Initialize(ByRef modulo As clsModule, ByVal settingType As EnumSettingType) As Boolean
        Dim fsl As New frmSetLettureScritture

        fsl.lblModulo.Text = modulo.Name & "(" & My.Resources.txtAddress & ": " & modulo.Address.ToString & ")"
        fsl._settingType = settingType
        ' These are snapshots of the configuration entries matched at load. After OK, an item
        ' found here is either kept or removed, and only items not found here can be added.
        Dim selectedItemsReadOnLoad As New List(Of clsLettura)
        Dim selectedItemsWriteOnLoad As New List(Of clsScrittura)

        Select Case settingType
            Case EnumSettingType.Reading
                fsl.Text = My.Resources.txtSelezLetture
                fsl.lblSeleziona.Text = My.Resources.txtSelezLetture
                For Each reg As RegisterReadIni In modulo.ModuleIni.ListRegisterRead
                    ' Items are added in the same order as ListRegisterRead, so an item's index is
                    ' also its register's position, which the add step relies on later.
                    Dim index = fsl.CheckedListBox1.Items.Add(reg.Name)
                    For Each l As clsLettura In clsS401cfg.ListLetture
                        If l.nomeRegistro.Length > 0 AndAlso l.BelongsToModule(modulo) And l.nomeRegistro = reg.Name Then
                            'esiste una lettura nella configurazione
                            fsl.CheckedListBox1.SetItemChecked(index, True)
                            selectedItemsReadOnLoad.Add(l)
                        End If
                    Next
                Next
            Case EnumSettingType.Writing
                fsl.Text = My.Resources.txtSelezScritture
                fsl.lblSeleziona.Text = My.Resources.txtSelezScritture
                For Each reg As RegisterWriteIni In modulo.ModuleIni.ListRegisterWrite
                    Dim index = fsl.CheckedListBox1.Items.Add(reg.Name)
                    For Each s As clsScrittura In clsS401cfg.ListScritture
                        If s.nomeRegistro.Length > 0 AndAlso s.BelongsToModule(modulo) And s.nomeRegistro = reg.Name Then
                            'esiste una scrittura nella configurazione
                            fsl.CheckedListBox1.SetItemChecked(index, True)
                            selectedItemsWriteOnLoad.Add(s)
                        End If
                    Next
                Next

        End Select
        ' This count is taken before ShowDialog, while ItemCheck still ignores events because the
        ' form is not yet visible.
        fsl._initialSelectedItems = fsl.CheckedListBox1.CheckedItems.Count

        If fsl.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Adesso modifichiamo le letture/scritture selezionate

            Select Case settingType
                Case EnumSettingType.Reading

                    ' There are four outcomes for each item: matched and unchecked means the entry
                    ' is removed; matched and checked means it is kept; unmatched and checked
                    ' means a new entry is created; unmatched and unchecked means nothing happens.
                    For Each item As String In fsl.CheckedListBox1.Items
                        Dim newState As CheckState = fsl.CheckedListBox1.GetItemCheckState(fsl.CheckedListBox1.Items.IndexOf(item))
                        Dim CheckedItemalreadyExists As Boolean = False
                        For Each l As clsLettura In selectedItemsReadOnLoad
                            If item = l.nomeRegistro Then
                                CheckedItemalreadyExists = True
                                If newState = Windows.Forms.CheckState.Unchecked Then
                                    'Va tolto dalla configurazione
                                    clsS401cfg.ListLetture.Remove(l)
                                    Exit For
                                End If
                            End If
                        Next
                        If Not CheckedItemalreadyExists And newState = Windows.Forms.CheckState.Checked Then
                            'va aggiunto alla configurazione
                            Dim r As RegisterReadIni = modulo.ModuleIni.ListRegisterRead(fsl.CheckedListBox1.Items.IndexOf(item))
                            Dim nuovaLettura = clsLettura.Initialize(r, modulo)
                            clsS401cfg.ListLetture.Add(nuovaLettura)
                            ' The reading list is re-sorted after every single addition.
                            clsS401cfg.SortListLetture()
                        End If
                    Next

                Case EnumSettingType.Writing

                    For Each item As String In fsl.CheckedListBox1.Items
                        Dim newState As CheckState = fsl.CheckedListBox1.GetItemCheckState(fsl.CheckedListBox1.Items.IndexOf(item))
                        Dim CheckedItemalreadyExists As Boolean = False
                        For Each s As clsScrittura In selectedItemsWriteOnLoad
                            If item = s.nomeRegistro Then
                                CheckedItemalreadyExists = True
                                If newState = Windows.Forms.CheckState.Unchecked Then
                                    'Va tolto dalla configurazione
                                    clsS401cfg.ListScritture.Remove(s)
                                    Exit For
                                End If
                            End If
                        Next
                        If Not CheckedItemalreadyExists And newState = Windows.Forms.CheckState.Checked Then
                            'va aggiunto alla configurazione
                            Dim r As RegisterWriteIni = modulo.ModuleIni.ListRegisterWrite(fsl.CheckedListBox1.Items.IndexOf(item))
                            Dim nuovaScrittura As clsScrittura = clsScrittura.Initialize(r, modulo)
                            clsS401cfg.ListScritture.Add(nuovaScrittura)
                        End If

                    Next

            End Select
            ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
            ' disposed here on both return paths.
            fsl.Dispose()
            Return True
        End If
        fsl.Dispose()
        Return False
    End Function

    ''' <summary>
    ''' The caps apply to the whole configuration, not just this module: at most 20 readings and 10
    ''' writings. ItemCheck comes before the box changes, so its new state is counted from e; the
    ''' boxes Initialize checks before the dialog shows are not counted here.
    ''' </summary>
    Private Sub CheckedListBox1_ItemCheck(ByVal sender As System.Object, ByVal e As ItemCheckEventArgs) Handles CheckedListBox1.ItemCheck
        If Not Visible Then Exit Sub
        ' NewValue minus CurrentValue is +1 when a box is being checked and -1 when it is being
        ' cleared, because CheckedItems does not yet reflect this change.
        Dim checkedCount As Integer = CheckedListBox1.CheckedItems.Count + e.NewValue - e.CurrentValue
        If Me._settingType = EnumSettingType.Reading Then
            ' The total is the existing configuration minus this module's load-time entries plus
            ' the boxes that will be checked. For example, with 18 readings, 3 of them pre-checked
            ' here, and 2 more now checked: 18 + 5 - 3 = 20.
            Dim us = clsS401cfg.ListLetture.Count + checkedCount - _initialSelectedItems
            If us > max_letture Then
                Procedura_guidata.visualizzaMsgErrore(My.Resources.raggiunteMaxLetture, Nothing)
                ' Only OK is disabled. The box itself still changes, so unchecking another item
                ' brings the total back under the limit and re-enables OK.
                btnOk.Enabled = False
            Else
                btnOk.Enabled = True
            End If
        Else
            Dim us = clsS401cfg.ListScritture.Count + checkedCount - _initialSelectedItems
            If us > max_scritture Then
                Procedura_guidata.visualizzaMsgErrore(My.Resources.raggiunteMaxScritture, Nothing)
                btnOk.Enabled = False
            Else
                btnOk.Enabled = True
            End If
        End If
    End Sub

End Class
