' A vertically scrolling control shows one row control for each entry of clsS401cfg.ListFunzioni.
' It keeps the rows in _items in the same order as that list, because every delete and move uses a
' row's index in _items as the index in the list. Initialize rebuilds all rows from the list and
' addFunzione appends one. The delete paths remove the control and the list entry at the same
' index, and drag and drop moves both with the same index pair. After each change refreshView
' renumbers the rows and stacks them, and during a drag Panel1 shows as a thin marker line where
' the row will land.
Imports System.ComponentModel

Public Class ucS401funzioni

    ''' <summary>
    ''' Row controls in display order; index k here must match index k of clsS401cfg.ListFunzioni.
    ''' </summary>
    Private _items As New List(Of ucS401funzioneItem)
    ''' <summary>
    ''' Top margin of the first row.
    ''' </summary>
    Private Const yoffset As Integer = 20

    Public ReadOnly Property SelectedCount As Integer
        Get
            Dim tot As Integer = 0
            For Each i As ucS401funzioneItem In _items
                If i.Selected Then tot = tot + 1
            Next
            Return tot
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)

        ' This style is what makes the control call OnNotifyMessage below.
        Me.SetStyle(ControlStyles.EnableNotifyMessage, True)

        Me.VerticalScroll.Enabled = True
        Me.VerticalScroll.Visible = True
        Me.VScroll = True

        Me.HorizontalScroll.Enabled = False
        Me.HorizontalScroll.Visible = False
        Me.HScroll = False

        ' Panel1 is the drop marker; DragOver places and shows it, DragLeave and DragDrop hide it.
        Me.Panel1.Visible = False
        Me.Panel1.Height = 2
    End Sub

    Protected Overrides Sub OnNotifyMessage(ByVal m As System.Windows.Forms.Message)
        If m.Msg <> &H14 Then MyBase.OnNotifyMessage(m)
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the config list; any exception ends the rebuild with no message,
    ''' keeping the rows added so far.
    ''' </summary>
    Public Sub Initialize()
        Try
            Clear()
            For Each v As clsFunzione In clsS401cfg.ListFunzioni
                ' The 1-based position given here is overwritten by refreshView anyway.
                InsertItem(v, clsS401cfg.ListFunzioni.IndexOf(v) + 1)
            Next
            refreshView()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With 3 entries already in the list, the new entry becomes the 4th and its row gets position
    ''' 4.
    ''' </summary>
    Public Sub addFunzione()

        Dim nuovaFunzione As clsFunzione = clsFunzione.Initialize()
        clsS401cfg.ListFunzioni.Add(nuovaFunzione)
        InsertItem(nuovaFunzione, clsS401cfg.ListFunzioni.Count)

        refreshView()

    End Sub

    ''' <summary>
    ''' Appends the row at the end of _items, so the caller must have put the matching entry at the
    ''' end of the config list.
    ''' </summary>
    Private Sub InsertItem(ByRef item As clsFunzione, position As Integer)
        Dim ctrl As ucS401funzioneItem = ucS401funzioneItem.Initialize(item, position)
        _items.Add(ctrl)
        Me.Controls.Add(ctrl)
        AddHandler ctrl.DeleteEvent, AddressOf Me.DeleteEventHandler
    End Sub

    ''' <summary>
    ''' Raised by a row's own delete action; the row's index in _items is also the index removed
    ''' from the config list.
    ''' </summary>
    Private Sub DeleteEventHandler(sender As Object, e As EventArgs)
        Dim index As Integer = _items.IndexOf(sender)
        Me.Controls.Remove(_items(index))
        clsS401cfg.ListFunzioni.RemoveAt(index)
        ' Runs before _items.RemoveAt so that _items(index) still refers to the sender.
        RemoveHandler _items(index).DeleteEvent, AddressOf Me.DeleteEventHandler
        _items.RemoveAt(index)
        refreshView()
    End Sub


    ''' <summary>
    ''' Selected rows are gathered first because _items cannot be changed while it is being
    ''' enumerated.
    ''' </summary>
    Public Sub DeleteSelectedItems()
        Dim list As New List(Of ucS401funzioneItem)
        For Each i As ucS401funzioneItem In _items
            If i.Selected Then
                list.Add(i)
            End If
        Next
        If list.Count > 0 Then

            For Each v As ucS401funzioneItem In list
                ' The index is looked up again for each row because earlier removals shift the
                ' later indices, and the config entry goes before the row leaves _items so both
                ' lists stay aligned.
                clsS401cfg.ListFunzioni.RemoveAt(_items.IndexOf(v))
                Me.Controls.Remove(v)
                RemoveHandler v.DeleteEvent, AddressOf DeleteEventHandler
                _items.Remove(v)
            Next
        End If
        refreshView()
    End Sub

    ''' <summary>
    ''' Row k (0-based) gets Position k+1, is centred across the width and gets top 20 +
    ''' AutoScrollPosition.Y + k*Height; with height 30 and no scroll the third row sits at 80.
    ''' </summary>
    Public Sub refreshView()
        Dim left, top As Integer
        For Each i As ucS401funzioneItem In _items
            i.Position = _items.IndexOf(i) + 1
            left = (Me.Size.Width - i.Width) \ 2
            top = yoffset + Me.AutoScrollPosition.Y
            i.Location = New Point(left, top + _items.IndexOf(i) * i.Height)
        Next
    End Sub

    ''' <summary>
    ''' Returns the index of the first row whose bottom is at or below y, or Count when y is past
    ''' every row; with 30-pixel rows from 20, y=60 gives 1.
    ''' </summary>
    Private Function getPosition(y As Integer) As Integer
        For Each i As ucS401funzioneItem In _items
            If y <= i.Bottom Then Return _items.IndexOf(i)
        Next
        Return _items.Count
    End Function

    Private Sub ucS401funzioni_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Panel1.Visible = False
        Try
            Dim _item As ucS401funzioneItem = e.Data.GetData(GetType(ucS401funzioneItem))
            _item.EndDrag()
            ' EndDrag has already run, so a one-row list still ends the drag cleanly.
            If _items.Count < 2 Then Exit Sub
            Dim position As Integer = getPosition(Me.PointToClient(New Point(e.X, e.Y)).Y)
            ' Below the dragged row the drop line is drawn above the target row, so the row goes just
            ' before it.
            If position > _items.IndexOf(_item) Then position -= 1
            If position = _items.Count Then position = _items.Count - 1
            Dim index As Integer = _items.IndexOf(_item)
            If position = index Then Exit Sub
            ' With 4 rows, dragging row 1 onto row 3 gives position 2. Moving down removes the row
            ' first and then inserts it. Moving up inserts it first, which pushes the old copy to
            ' index+1, and then removes that copy.
            If position > index Then
                _items.RemoveAt(index)
                _items.Insert(position, _item)
            Else
                _items.Insert(position, _item)
                _items.RemoveAt(index + 1)
            End If

            ' The config list gets the same move so its indices keep matching _items.
            clsS401cfg.ChangeFunzionePosition(index, position)
            refreshView()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Only a dragged row of this list is accepted, and only as a move.
    ''' </summary>
    Private Sub ucS401funzioni_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(GetType(ucS401funzioneItem)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub ucS401funzioni_DragLeave(sender As Object, e As System.EventArgs) Handles Me.DragLeave
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' The marker goes on the top edge of the row under the cursor, or on the bottom edge of the
    ''' last row past the end, shifted up by half its 2-pixel height.
    ''' </summary>
    Private Sub ucS401funzioni_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        Dim y As Integer = Me.PointToClient(New Point(e.X, e.Y)).Y

        If e.Data.GetDataPresent(GetType(ucS401funzioneItem)) Then
            Dim position As Integer = getPosition(y)
            Dim _item As ucS401funzioneItem
            If position < _items.Count Then
                _item = _items(position)
                Panel1.Top = _item.Top - Panel1.Height \ 2
            Else
                _item = _items(_items.Count - 1)
                Panel1.Top = _item.Bottom - Panel1.Height \ 2
            End If
            Panel1.Left = _item.Left
            Panel1.Width = _item.Width
        End If
        Panel1.Visible = True
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Delete-all is enabled only while the config list has entries.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        EliminaFunzioniToolStripMenuItem.Enabled = clsS401cfg.ListFunzioni.Count > 0
    End Sub

    Private Sub EliminaFunzioniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaFunzioniToolStripMenuItem.Click
        ' After confirmation both rows and entries go; no refreshView is needed as nothing remains
        ' to place.
        If Procedura_guidata.visualizzaConfermaMsg("Eliminare tutte le funzioni?") Then
            Clear()
            clsS401cfg.ListFunzioni.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Removes only the rows and their handlers; the config list is left intact so Initialize can
    ''' rebuild from it.
    ''' </summary>
    Private Sub Clear()
        For Each i As ucS401funzioneItem In _items
            Me.Controls.Remove(i)
            RemoveHandler i.DeleteEvent, AddressOf DeleteEventHandler
        Next
        _items.Clear()
    End Sub

End Class
