''' <summary>
''' A user control that shows and edits one clsFunzione through a name text box, a function combo
''' box and three operand combo boxes. Shared Initialize builds it, loads the function list from
''' clsS401cfg and calls clsToView to copy the object into the controls. Edits flow back through
''' viewToCls; changing the function runs viewToCls and then clsToView, so the operand lists are
''' rebuilt for the new function. The _disableEvents flag is shared by these two so that filling the
''' combo boxes in clsToView does not fire the change handlers and write partial values back. A left
''' mouse press toggles selection and starts a move drag of the control itself, and a context menu
''' item raises DeleteEvent.
''' </summary>
Public Class ucS401funzioneItem

    ''' <summary>
    ''' Set to True while clsToView fills the controls; the combo box handlers return early while it
    ''' is set.
    ''' </summary>
    Dim _disableEvents As Boolean = False
    Dim _funzione As clsFunzione
    Dim _selected As Boolean = False

    Dim ColorSelected = Color.Brown
    Dim ColorUnselected = Color.Transparent
    ''' <summary>
    ''' Colour that EndDrag applies; picked from the two colours above each time the selection
    ''' toggles.
    ''' </summary>
    Dim _backColor As Color = ColorUnselected

    Public ReadOnly Property Selected() As Boolean
        Get
            Return _selected
        End Get
    End Property

    ''' <summary>
    ''' The position is stored only as lblNum's text, so the getter parses it back. The setter
    ''' accepts 1 to 20 inclusive, so 0 or 21 throws.
    ''' </summary>
    Public Property Position() As Integer
        Get
            Return Integer.Parse(lblNum.Text)
        End Get
        Set(ByVal Value As Integer)
            If Value < 1 Or Value > 20 Then
                Throw New ArgumentOutOfRangeException(String.Format("il range di funzioni va da 1 a {0}", 10))
            End If
            lblNum.Text = Value.ToString()
        End Set
    End Property

    ''' <summary>
    ''' Private, so instances are created only through Initialize.
    ''' </summary>
    Private Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        'http://www.vbforums.com/showthread.php?198008-How-to-paint-the-background-of-a-transparent-UserControl
        ' Add any initialization after the InitializeComponent() call.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        ' This style is required for OnNotifyMessage below to be called.
        SetStyle(ControlStyles.EnableNotifyMessage, True)


        lblNum.ForeColor = Color.White

    End Sub

    'Overrides OnNotifyMessage and add code in
    'the event handler to stop erasing the background
    'http://www.vbforums.com/showthread.php?198008-How-to-paint-the-background-of-a-transparent-UserControl
    Protected Overrides Sub OnNotifyMessage(m As Message)
        'Filter out the WM_ERASEBKGND message
        If m.Msg <> &H14 Then
            MyBase.OnNotifyMessage(m)
        End If
    End Sub

    ''' <summary>
    ''' Any exception is swallowed and Nothing is returned, so callers must check the result; for
    ''' example, a position of 25 makes the Position setter throw and yields Nothing.
    ''' </summary>
    Public Shared Function Initialize(ByRef funzione As clsFunzione, position As Integer) As ucS401funzioneItem
        Try
            Dim item As New ucS401funzioneItem With {._funzione = funzione, .Position = position}
            item.cmbFunz.Items.Clear()

            item.cmbFunz.Items.AddRange(clsS401cfg.GetListaFunzioniDisponibili())

            ' Runs after the function list is loaded so that cmbFunz.SelectedItem can match an
            ' entry.
            item.clsToView()

            Return item
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub btnAdv_Click(sender As System.Object, e As System.EventArgs) Handles btnAdv.Click
        ' The controls are refreshed only when the dialog's Initialize returns True.
        If frmS401funzione.Initialize(_funzione) Then
            clsToView()
        End If
    End Sub

    ''' <summary>
    ''' This handler has no _disableEvents check, so it also runs when clsToView sets txtNome and
    ''' writes the possibly truncated name back to the object.
    ''' </summary>
    Private Sub txtNome_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNome.TextChanged
        If _funzione IsNot Nothing Then
            _funzione.nome = txtNome.Text
        End If
    End Sub

    Private Sub cmbFunz_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbFunz.SelectedIndexChanged
        If _funzione Is Nothing Or _disableEvents Then Exit Sub

        Try
            ' viewToCls reinitializes the object for the chosen function, then clsToView rebuilds
            ' the operand lists for it; errors from either are ignored.
            viewToCls()
            clsToView()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbOp1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbOp1.SelectedIndexChanged
        If _funzione Is Nothing Or _disableEvents Then Exit Sub

        ' Only pushes the view into the object; the operand lists are not rebuilt here.
        viewToCls()
    End Sub

    Private Sub cmbOp2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbOp2.SelectedIndexChanged
        If _funzione Is Nothing Or _disableEvents Then Exit Sub

        viewToCls()
    End Sub

    Private Sub cmbOp3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbOp3.SelectedIndexChanged
        If _funzione Is Nothing Or _disableEvents Then Exit Sub


        viewToCls()
    End Sub

    Private Sub clsToView()
        Try
            If _funzione Is Nothing Then Exit Sub
            If _disableEvents Then Exit Sub

            _disableEvents = True

            ' For example, with a limit of 10, a 14-character name shows only its first 10
            ' characters.
            If _funzione.nome.Length > max_caratteri_nome_funzione Then
                txtNome.Text = _funzione.nome.Substring(0, max_caratteri_nome_funzione)
            Else
                txtNome.Text = _funzione.nome
            End If

            cmbFunz.SelectedItem = _funzione.nomeFunzione


            ' Each operand box is cleared and then refilled and enabled only if the function has
            ' that operand; otherwise it stays empty and disabled.
            cmbOp1.Items.Clear()
            If _funzione.HasOperand1 Then
                cmbOp1.Items.AddRange(_funzione.getLettureOperando1)
                cmbOp1.SelectedItem = _funzione.op1
                cmbOp1.Enabled = True
            Else
                cmbOp1.Enabled = False
            End If


            cmbOp2.Items.Clear()
            If _funzione.HasOperand2 Then
                cmbOp2.Items.AddRange(_funzione.getLettureOperando2)
                cmbOp2.SelectedItem = _funzione.op2
                cmbOp2.Enabled = True
            Else
                cmbOp2.Enabled = False
            End If


            cmbOp3.Items.Clear()
            If _funzione.HasOperand3 Then
                cmbOp3.Items.AddRange(_funzione.getLettureOperando3)
                cmbOp3.SelectedItem = _funzione.op3
                cmbOp3.Enabled = True
            Else
                cmbOp3.Enabled = False
            End If

        Catch ex As Exception
        Finally
            ' Finally also runs after the early Exit Sub lines, so a call that returned because
            ' the flag was already set still clears it.
            _disableEvents = False
        End Try


    End Sub

    Private Sub viewToCls()
        If _funzione Is Nothing Then Exit Sub

        _funzione.nome = txtNome.Text
        _funzione.nomeFunzione = CType(cmbFunz.SelectedItem, String)
        ' The operand lists read below come from the object after this reinitialization.
        _funzione.Initialize(_funzione.nomeFunzione)

        'in funzione della funzione scegliere gli operandi
        Dim listaStati() As String = _funzione.getLettureOperando1

        ' An operand is copied only if the box's current selection is in the new function's list.
        ' For example, with a list of "A" and "B" and a selection of "C", op1 keeps whatever value
        ' Initialize left.
        For i = 0 To listaStati.Length - 1
            If listaStati(i) = cmbOp1.SelectedItem Then
                _funzione.op1 = cmbOp1.SelectedItem
                Exit For
            End If
        Next


        listaStati = _funzione.getLettureOperando2
        For i = 0 To listaStati.Length - 1
            If listaStati(i) = cmbOp2.SelectedItem Then
                _funzione.op2 = cmbOp2.SelectedItem
                Exit For
            End If
        Next

        listaStati = _funzione.getLettureOperando3
        For i = 0 To listaStati.Length - 1
            If listaStati(i) = cmbOp3.SelectedItem Then
                _funzione.op3 = cmbOp3.SelectedItem
                Exit For
            End If
        Next

    End Sub

    Private Sub ucS401funzioneItem_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        DoMouseDown(e)
    End Sub

    Private Sub lblNum_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblNum.MouseDown
        DoMouseDown(e)
    End Sub

    ''' <summary>
    ''' DoDragDrop blocks until the drop or cancel, so the drag colours set by StartDrag stay
    ''' visible during the whole drag.
    ''' </summary>
    Private Sub DoMouseDown(e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            _selected = Not _selected
            _backColor = CType(IIf(_selected, ColorSelected, ColorUnselected), Color)
            StartDrag()
            Me.DoDragDrop(Me, DragDropEffects.Move)
            EndDrag() ' a click or a drop outside the list never reaches the list's DragDrop
        End If
    End Sub

    ''' <summary>
    ''' Restores the normal look, using the colour chosen at the last selection toggle.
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

    ''' <summary>
    ''' Raised only from the context menu; the control does not remove itself.
    ''' </summary>
    Public Event DeleteEvent(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub ContextMenuStrip1_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The caption is rebuilt each time the menu opens, so it always shows the current name.
        ToolStripMenuItem1.Text = My.Resources.rimuoviFunzione & " " & _funzione.nome
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        RaiseEvent DeleteEvent(Me, New EventArgs)
    End Sub
End Class
