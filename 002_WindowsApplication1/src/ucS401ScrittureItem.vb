''' <summary>
''' Shows and edits one write entry (a clsScrittura) as a row in a list, with its position label, a
''' combo of names taken from clsS401cfg.LFNames and a combo of registers whose first item is a
''' custom entry. Instances come only from the shared Initialize, which fills the combos, loads the
''' entry into them and only then sets _ok. The combo change handlers need _ok before they copy the
''' view back into the entry, so setup changes are ignored. A left press toggles selection and
''' starts a move drag of the control itself, and the context menu raises DeleteEvent.
''' </summary>
Public Enum EnumMessageMode
    MsgError = 0
    MsgInformation = 1
    MsgQuestion = 2
    MsgExclamation = 3
End Enum

Public Class ucS401ScrittureItem
    ''' <summary>
    ''' Gates the combo change handlers: false until Initialize finishes, and cleared while code
    ''' rewrites the combos so those changes are not fed back into the entry.
    ''' </summary>
    Dim _ok As Boolean = False
    Dim _scrittura As clsScrittura
    Dim _selected As Boolean = False
    Dim ColorSelected = Color.Brown
    Dim ColorUnselected = Color.Transparent
    ''' <summary>
    ''' Colour to restore after a drag; it tracks selection, while BackColor itself is AliceBlue
    ''' during the drag.
    ''' </summary>
    Dim _backColor As Color = ColorUnselected

    Public Event DeleteEvent(ByVal sender As Object, ByVal e As EventArgs)
    Public ReadOnly Property Selected As Boolean
        Get
            Selected = _selected
        End Get
    End Property

    Public Property Position As Integer
        Get
            ' Read back from the label text, so it only holds a value once the setter has run, as
            ' Initialize does.
            Position = Integer.Parse(lblNum.Text)
        End Get
        Set(value As Integer)
            ' Accepts 1 to 20 inclusive; for example 21 throws and the label keeps its old text.
            If value < 1 Or value > 20 Then Throw New ArgumentOutOfRangeException(String.Format("il range di letture va da 1 a {0}", 20))
            lblNum.Text = value.ToString
        End Set
    End Property
    ''' <summary>
    ''' Private, so rows can only be built through Initialize.
    ''' </summary>
    Private Sub New()
        InitializeComponent()

        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.EnableNotifyMessage, True)

        lblNum.ForeColor = Color.White
    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        '  Filter out the WM_ERASEBKGND message
        If m.Msg <> &H14 Then
            MyBase.WndProc(m)
        End If
    End Sub
    ''' <summary>
    ''' Any exception, such as position 0 failing the Position range check, is caught and Nothing is
    ''' returned, so callers must test the result; _ok is set last so setup does not trigger the
    ''' handlers.
    ''' </summary>
    Public Shared Function Initialize(ByRef scrittura As clsScrittura, position As Integer) As ucS401ScrittureItem
        Try
            Dim ris As New ucS401ScrittureItem
            ris._scrittura = scrittura
            ris.Position = position
            ris.lblModulo.Text = scrittura.nomeModulo
            ris.cmbFL.Items.Clear()
            ris.cmbFL.Items.AddRange(clsS401cfg.LFNames)
            ris.clsToView()
            ris._ok = True
            Initialize = ris
        Catch ex As Exception
            Initialize = Nothing
        End Try
    End Function
    Sub clsToView()
        cmbFL.SelectedItem = _scrittura.nomeFL

        ' Rebuilt on every load because the register list depends on IsBooleanFL of the current
        ' name.
        cmbRegistro.Items.Clear()
        cmbRegistro.Items.Add(My.Resources.RegistroCustom)
        cmbRegistro.Items.AddRange(_scrittura.GetRegistriByType(_scrittura.IsBooleanFL))
        ' When no register is stored, or only the custom item exists (Items.Count = 1), the custom
        ' entry is chosen and the stored name is cleared.
        If _scrittura.nomeRegistro.Length = 0 Or cmbRegistro.Items.Count = 1 Then
            cmbRegistro.SelectedIndex = 0
            _scrittura.nomeRegistro = ""
        Else
            cmbRegistro.SelectedItem = _scrittura.nomeRegistro
        End If

    End Sub
    Private Sub viewToCls()
        _scrittura.nomeFL = cmbFL.SelectedItem
        ' Index 0 is the custom entry; otherwise the register whose name matches the selected text
        ' is passed to the entry's Initialize.
        If cmbRegistro.SelectedIndex = 0 Then
            _scrittura.nomeRegistro = ""
        Else
            Dim lista() As String = _scrittura.GetRegistriByType(_scrittura.IsBooleanFL)
            For i As Integer = 0 To lista.Length - 1
                If lista(i) = cmbRegistro.SelectedItem Then _scrittura.Initialize(lista(i))
            Next
        End If
    End Sub
    Private Sub cmbRegistro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRegistro.SelectedIndexChanged
        If _scrittura IsNot Nothing AndAlso _ok Then
            _ok = False
            viewToCls()
            _ok = True
        End If
    End Sub

    Private Sub cmbFL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFL.SelectedIndexChanged
        If _scrittura IsNot Nothing AndAlso _ok Then
            _ok = False
            viewToCls()
            ' Changing the name can change the register type, so the register combo is reloaded
            ' after writing back.
            clsToView()
            _ok = True
        End If
    End Sub

    Private Sub btnAdv_Click(sender As Object, e As EventArgs) Handles btnAdv.Click
        frmS401scrittura.Initialize(_scrittura)
        ' The dialog may change _scrittura, so the view is reloaded afterwards, with _ok cleared so
        ' that the combos' change handlers do not read the old view back into it.
        _ok = False
        clsToView()
        _ok = True
    End Sub
    Public Function getParamToSave() As String
        getParamToSave = _scrittura.encode
    End Function

    Private Sub ucS401scrittureItem_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        DoMouseDown(e)
    End Sub

    Private Sub lblNum_MouseDown(sender As Object, e As MouseEventArgs) Handles lblNum.MouseDown
        DoMouseDown(e)
    End Sub

    Private Sub lblModulo_MouseDown(sender As Object, e As MouseEventArgs) Handles lblModulo.MouseDown
        DoMouseDown(e)
    End Sub
    Private Sub DoMouseDown(e As MouseEventArgs)
        ' Each left press toggles selection, even one that begins a drag; DoDragDrop returns only
        ' when the drag ends.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            _selected = Not _selected

            _backColor = IIf(_selected, ColorSelected, ColorUnselected)
            StartDrag()
            DoDragDrop(Me, DragDropEffects.Move)
            EndDrag() ' a click or a drop outside the list never reaches the list's DragDrop
        End If
    End Sub
    ''' <summary>
    ''' Public so the list can restore the row's colours after a drop.
    ''' </summary>
    Public Sub EndDrag()
        Me.BackColor = _backColor
        lblNum.ForeColor = Color.White

        Me.Refresh()
    End Sub
    Private Sub StartDrag()
        Me.BackColor = Color.AliceBlue
        lblNum.ForeColor = Color.Black

        Me.Refresh()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Built on each opening so the text shows the entry's current module name.
        ToolStripMenuItem1.Text = My.Resources.rimuoviScrittura & " " & _scrittura.nomeModulo
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        RaiseEvent DeleteEvent(Me, New EventArgs)
    End Sub
End Class
