' Scrollable list control that shows one ucS401ScrittureItem row per entry of
' clsS401cfg.ListScritture. The row order in _items always mirrors the config list, so a row's
' index is also its entry's index. Insert, delete and drag-reorder update both lists with the same
' indexes, and each then calls refreshView to renumber and re-stack the rows. During a drag,
' DragOver uses getPosition to find the target row and shows Panel1 as a thin line at the drop
' point. DragDrop uses the same lookup to move the row and its config entry.
Imports System.Windows.Forms

Public Class ucS401scritture
    ''' <summary>
    ''' Parallel to clsS401cfg.ListScritture; deletion and reordering use an index from this list on
    ''' the config list as well.
    ''' </summary>
    Private _items As New List(Of ucS401ScrittureItem)()

    ''' <summary>
    ''' Top margin of the first row.
    ''' </summary>
    Private Const yoffset As Integer = 20

    Public ReadOnly Property SelectedCount() As Integer
        Get
            Dim result As Integer = 0
            For Each item As ucS401ScrittureItem In _items
                If item.Selected Then
                    result += 1
                End If
            Next
            Return result
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.EnableNotifyMessage, True)

        VerticalScroll.Enabled = True
        VerticalScroll.Visible = True
        VScroll = True

        HorizontalScroll.Enabled = False
        HorizontalScroll.Visible = False
        HScroll = False

        Panel1.Visible = False
        Panel1.Height = 2
    End Sub

    ''' <summary>
    ''' Messages reach this override only because the constructor enables EnableNotifyMessage; all
    ''' messages except &amp;H14 go to the base handler.
    ''' </summary>
    Protected Overrides Sub OnNotifyMessage(ByVal m As Message)
        'Filter out the WM_ERASEBKGND message
        If m.Msg <> &H14 Then
            MyBase.OnNotifyMessage(m)
        End If
    End Sub

    Public Function scritturaDefault() As clsScrittura
        Return Nothing
    End Function

    ''' <summary>
    ''' Numbers rows from 1 and centres each one horizontally. It stacks them from yoffset at
    ''' intervals of item.Height, shifted by AutoScrollPosition.Y, which is zero or negative when
    ''' scrolled. Example: width 400 and row width 300 give x=50; the third row of height 30 with no
    ''' scroll gets y=20+2*30=80.
    ''' </summary>
    Public Sub refreshView()
        For Each item As ucS401ScrittureItem In _items
            item.Position = _items.IndexOf(item) + 1
            Dim x As Integer = (Me.Size.Width - item.Width) \ 2
            Dim y As Integer = yoffset + Me.AutoScrollPosition.Y
            item.Location = New Point(x, y + _items.IndexOf(item) * item.Height)
        Next
    End Sub

    Public Function buildKeyScrittura(ind As Integer) As String
        Return String.Format("{0}", ind)
    End Function

    Private Sub Clear()
        For Each item In _items
            Me.Controls.Remove(item)
            RemoveHandler item.DeleteEvent, AddressOf DeleteEventHandler
            item.Dispose()
        Next
        _items.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the config list. Any exception is caught and discarded, so the rows
    ''' added before the failure stay.
    ''' </summary>
    Public Sub Initialize()
        Try
            Clear()
            For Each trend As clsScrittura In clsS401cfg.ListScritture

                InsertItem(trend, clsS401cfg.ListScritture.IndexOf(trend) + 1)
            Next

            refreshView()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Treats the last numItems entries of the config list as the new ones. Example: Count 5 and
    ''' numItems 2 add indexes 3 and 4 as positions 4 and 5.
    ''' </summary>
    Public Sub addScritture(numItems As Integer)
        Dim lScritture As List(Of clsScrittura) = clsS401cfg.ListScritture

        For idx As Integer = lScritture.Count - numItems To lScritture.Count - 1
            InsertItem(lScritture(idx), idx + 1)
        Next
        refreshView()
    End Sub

    ''' <summary>
    ''' Only appends, so position must equal the entry's config index plus 1 for the numbering to
    ''' match.
    ''' </summary>
    Private Sub InsertItem(ByRef item As clsScrittura, position As Integer)
        Dim ctrl As ucS401ScrittureItem = ucS401ScrittureItem.Initialize(item, position)
        _items.Add(ctrl)
        Me.Controls.Add(ctrl)
        AddHandler ctrl.DeleteEvent, AddressOf DeleteEventHandler
    End Sub

    Private Sub DeleteEventHandler(sender As Object, e As EventArgs)
        Dim idx As Integer = _items.IndexOf(CType(sender, ucS401ScrittureItem))
        Me.Controls.Remove(_items(idx))
        clsS401cfg.ListScritture.RemoveAt(idx)
        RemoveHandler _items(idx).DeleteEvent, AddressOf DeleteEventHandler
        _items.RemoveAt(idx)
        refreshView()
    End Sub

    ''' <summary>
    ''' Rows are collected first because removing from _items inside its own For Each would throw.
    ''' Each index is looked up just before removal, since earlier removals shift later indexes.
    ''' </summary>
    Public Sub DeleteSelectedItems()
        Dim toDeleteItems As New List(Of ucS401ScrittureItem)
        For Each item As ucS401ScrittureItem In _items
            If item.Selected Then
                toDeleteItems.Add(item)
            End If
        Next

        If toDeleteItems.Count > 0 Then
            For Each item2 As ucS401ScrittureItem In toDeleteItems
                clsS401cfg.ListScritture.RemoveAt(_items.IndexOf(item2))
                Me.Controls.Remove(item2)

                RemoveHandler item2.DeleteEvent, AddressOf DeleteEventHandler
                _items.Remove(item2)
                item2.Dispose()
            Next
        End If

        refreshView()
    End Sub

    Private Sub ucS401scritture_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Panel1.Visible = False

        Try
            Dim c As ucS401ScrittureItem = CType(e.Data.GetData(GetType(ucS401ScrittureItem)), ucS401ScrittureItem)
            c.EndDrag()

            ' With fewer than two rows there is nothing to reorder; EndDrag has already ended the
            ' drag on the row.
            If _items.Count < 2 Then Exit Sub

            Dim newIndex As Integer = getPosition(Me.PointToClient(New Point(e.X, e.Y)).Y)
            ' Below the dragged row the drop line is drawn above the target row, so the row goes just
            ' before it.
            If newIndex > _items.IndexOf(c) Then newIndex -= 1
            If newIndex = _items.Count Then newIndex = _items.Count - 1

            Dim oldIndex As Integer = _items.IndexOf(c)

            If newIndex = oldIndex Then Exit Sub

            ' When moving down, removing first keeps newIndex pointing at the right slot. When
            ' moving up, inserting first pushes the old entry to oldIndex+1. Example: oldIndex 3
            ' and newIndex 1 insert at 1 and then remove at 4.
            If newIndex > oldIndex Then
                _items.RemoveAt(oldIndex)
                _items.Insert(newIndex, c)
            Else
                _items.Insert(newIndex, c)
                _items.RemoveAt(oldIndex + 1)
            End If

            ' The config list is reordered with the same two indexes so it stays parallel to
            ' _items.
            clsS401cfg.ChangeScritturaPosition(oldIndex, newIndex)
            refreshView()

        Catch ex As Exception


        End Try
    End Sub

    Private Sub ucS401scritture_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(GetType(ucS401ScrittureItem)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub ucS401scritture_DragLeave(sender As Object, e As System.EventArgs) Handles Me.DragLeave
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' The marker sits centred on the top edge of the target row, or on the bottom edge of the last
    ''' row when the cursor is below all rows; with height 2 it is offset by 1 pixel.
    ''' </summary>
    Private Sub ucS401scritture_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        Dim p As Point = Me.PointToClient(New Point(e.X, e.Y))

        If e.Data.GetDataPresent(GetType(ucS401ScrittureItem)) Then
            Dim newIndex As Integer = getPosition(p.Y)

            Dim item As ucS401ScrittureItem

            If newIndex < _items.Count Then
                item = _items(newIndex)
                Panel1.Top = item.Top - Panel1.Height \ 2
            Else
                item = _items(_items.Count - 1)
                Panel1.Top = item.Bottom - Panel1.Height \ 2
            End If

            Panel1.Left = item.Left
            Panel1.Width = item.Width
        End If

        Panel1.Visible = True
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' y is in client coordinates, like item.Bottom, which already includes the scroll offset.
    ''' Returns the first row whose bottom is at or below y, or Count if y is past every row.
    ''' Example: bottoms 50, 80, 110 and y=60 give 1.
    ''' </summary>
    Private Function getPosition(y As Integer) As Integer
        For Each item As ucS401ScrittureItem In _items
            If y <= item.Bottom Then
                Return _items.IndexOf(item)
            End If
        Next
        Return _items.Count
    End Function

End Class
