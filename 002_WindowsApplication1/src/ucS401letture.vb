' A vertically scrolling control shows one row control for each entry of clsS401cfg.ListLetture.
' It keeps the rows in _items in the same order as that list, so an index in one is the same index
' in the other. Initialize rebuilds the rows from the list, rows are removed one at a time, by
' selection or all at once, and each removed row is disposed. Drag and drop reorders the list
' through ChangeLetturaPosition first and moves the row only if that call returns True.
' refreshView must follow each change to renumber and stack the rows, and findLettura and
' esisteNomeLettura look rows up by their entry's name.
Option Explicit On
Option Strict On
Imports System.ComponentModel

Public Class ucS401letture

    ''' <summary>
    ''' Row controls in display order; index k here must match index k of clsS401cfg.ListLetture.
    ''' </summary>
    Private _items As New List(Of ucS401lettureItem)
    ''' <summary>
    ''' Top margin of the first row.
    ''' </summary>
    Private Const yoffset As Integer = 20

    Public ReadOnly Property SelectedCount As Integer
        Get
            Dim tot As Integer = 0
            For Each i As ucS401lettureItem In _items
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
    ''' True when findLettura finds a row whose entry has this name.
    ''' </summary>
    Public Function esisteNomeLettura(n As String) As Boolean
        Return If(findLettura(n) Is Nothing, False, True)
    End Function

    ''' <summary>
    ''' Scans rows in display order and returns the first whose Lettura.nome equals s, or Nothing.
    ''' </summary>
    Public Function findLettura(ByRef s As String) As ucS401lettureItem
        For Each i As ucS401lettureItem In _items
            If i.Lettura.nome = s Then Return i
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Raised by a row's own delete action; its index in _items is also the index removed from
    ''' ListLetture, read before _items.RemoveAt shifts it.
    ''' </summary>
    Private Sub DeleteEventHandler(sender As Object, e As EventArgs)
        Dim index As Integer = _items.IndexOf(CType(sender, ucS401lettureItem))
        Me.Controls.Remove(_items(index))
        clsS401cfg.ListLetture.RemoveAt(index)
        RemoveHandler _items(index).DeleteEvent, AddressOf Me.DeleteEventHandler
        _items.RemoveAt(index)
        refreshView()
    End Sub


    ''' <summary>
    ''' Selected rows are gathered first because _items cannot be changed while it is being
    ''' enumerated.
    ''' </summary>
    Public Sub DeleteSelectedItems()
        Dim list As New List(Of ucS401lettureItem)
        For Each i As ucS401lettureItem In _items
            If i.Selected Then
                list.Add(i)
            End If
        Next
        If list.Count > 0 Then

            For Each v As ucS401lettureItem In list
                ' The index is looked up per row because earlier removals shift later ones.
                clsS401cfg.ListLetture.RemoveAt(_items.IndexOf(v))
                Me.Controls.Remove(v)
                RemoveHandler v.DeleteEvent, AddressOf DeleteEventHandler
                _items.Remove(v)
                ' The row is disposed once it has left Controls and _items.
                v.Dispose()
            Next
        End If
        refreshView()
    End Sub

    ''' <summary>
    ''' Row k (0-based) gets Position k+1 and top 20 + AutoScrollPosition.Y + k*Height, centred
    ''' across the width.
    ''' </summary>
    Public Sub refreshView()
        Dim left, top As Integer
        For Each i As ucS401lettureItem In _items
            i.Position = _items.IndexOf(i) + 1
            left = (Me.Size.Width - i.Width) \ 2
            top = yoffset + Me.AutoScrollPosition.Y
            i.Location = New Point(left, top + _items.IndexOf(i) * i.Height)
        Next
    End Sub

    Private Sub ucS401letture_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Panel1.Visible = False
        Try
            Dim _item As ucS401lettureItem = CType(e.Data.GetData(GetType(ucS401lettureItem)), ucS401lettureItem)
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
            ' The rows move only if the config list accepted the same move, so a refused move
            ' leaves both unchanged. Moving up inserts first, so the old copy is removed at
            ' index+1.
            If clsS401cfg.ChangeLetturaPosition(index, position) Then
                If position > index Then
                    _items.RemoveAt(index)
                    _items.Insert(position, _item)
                Else
                    _items.Insert(position, _item)
                    _items.RemoveAt(index + 1)
                End If

                refreshView()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only a dragged row of this list is accepted, and only as a move.
    ''' </summary>
    Private Sub ucS401letture_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(GetType(ucS401lettureItem)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub ucS401letture_DragLeave(sender As Object, e As System.EventArgs) Handles Me.DragLeave
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' The marker goes on the top edge of the row under the cursor, or on the bottom edge of the
    ''' last row past the end, shifted up by half its height.
    ''' </summary>
    Private Sub ucS401letture_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        Dim y As Integer = Me.PointToClient(New Point(e.X, e.Y)).Y

        If e.Data.GetDataPresent(GetType(ucS401lettureItem)) Then
            Dim position As Integer = getPosition(y)
            Dim _item As ucS401lettureItem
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
    ''' Returns the index of the first row whose bottom is at or below y, or Count when y is past
    ''' every row.
    ''' </summary>
    Private Function getPosition(y As Integer) As Integer
        For Each i As ucS401lettureItem In _items
            If y <= i.Bottom Then Return _items.IndexOf(i)
        Next
        Return _items.Count
    End Function

    ''' <summary>
    ''' Removes and disposes every row but leaves ListLetture intact, so Initialize can rebuild from
    ''' it.
    ''' </summary>
    Private Sub Clear()
        For Each i As ucS401lettureItem In _items
            Me.Controls.Remove(i)
            RemoveHandler i.DeleteEvent, AddressOf DeleteEventHandler
            i.Dispose()
        Next
        _items.Clear()
    End Sub
    ''' <summary>
    ''' Rebuilds all rows from ListLetture; any exception ends the rebuild with no message, keeping
    ''' the rows added so far.
    ''' </summary>
    Public Sub Initialize()
        Try
            Clear()
            For Each v As clsLettura In clsS401cfg.ListLetture
                InsertItem(v, clsS401cfg.ListLetture.IndexOf(v) + 1)
            Next
            refreshView()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends the row at the end of _items, matching an entry at the same index in ListLetture.
    ''' </summary>
    Private Sub InsertItem(ByRef item As clsLettura, position As Integer)
        Dim ctrl As ucS401lettureItem = ucS401lettureItem.Initialize(item, position)
        _items.Add(ctrl)
        Me.Controls.Add(ctrl)
        AddHandler ctrl.DeleteEvent, AddressOf Me.DeleteEventHandler
    End Sub

    ''' <summary>
    ''' Clears rows and entries at once, with no confirmation step.
    ''' </summary>
    Private Sub EliminaTutteLeLettureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaTutteLeLettureToolStripMenuItem.Click
        Clear()
        clsS401cfg.ListLetture.Clear()
    End Sub


End Class
