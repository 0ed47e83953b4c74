''' <summary>
''' Shows the configured modules as a vertical, scrollable stack of ucListaModuliItem rows and
''' relays what happens on them. initModuli builds the rows from clsModuleIniList and forwards each
''' row's DragComplete as ItemDragComplete, while setMasterBusBaudRate passes the bus speed to every
''' row. A right-click or the context menu opening stores the index of the row under the pointer in
''' menuPos. The add-module entry then raises aggiungiModulo with that index.
''' </summary>
Public Class ucListaModuli
    ''' <summary>
    ''' Starts empty, so setMasterBusBaudRate and getPosition work before initModuli runs.
    ''' </summary>
    Public items As ucListaModuliItem() = {}
    ''' <summary>
    ''' Row index captured for the context menu; it is -1 when the list has no rows.
    ''' </summary>
    Dim menuPos As Integer
    Public Function initModuli() As Boolean
        Try
            ' Any exception makes the method return False, for example when Initialize returns
            ' Nothing and the next line dereferences it; rows added before that stay in Controls.
            ReDim items(clsModuleIniList.Items.Count - 1)
            For i As Integer = 0 To clsModuleIniList.Items.Count - 1
                items(i) = ucListaModuliItem.Initialize(clsModuleIniList.Items(i))
                ' AutoScrollPosition.Y is zero or negative, so each row lands at i times its
                ' height in content coordinates even when the list is scrolled.
                items(i).Location = New Point(0, AutoScrollPosition.Y + (i * items(i).Height))
                Me.Controls.Add(items(i))
                AddHandler items(i).DragComplete, AddressOf DragCompleteEventHandler
            Next
            Me.VerticalScroll.Enabled = True
            Me.VerticalScroll.Visible = True
            Me.VScroll = True

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub DragCompleteEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent ItemDragComplete(sender, e)
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.EnableNotifyMessage, True)

    End Sub

    Protected Overrides Sub OnNotifyMessage(ByVal m As System.Windows.Forms.Message)
        If m.Msg <> &H14 Then
            MyBase.OnNotifyMessage(m)
        End If
    End Sub

    ''' <summary>
    ''' Walks the rows' cumulative heights and returns the index of the band that holds y. With
    ''' 40-pixel rows, y = 95 falls in 80..120 and gives 2, while y = 130 ends the loop at 3, which
    ''' is clamped to 2. An empty list gives -1.
    ''' </summary>
    Private Function getPosition(ByVal y As Integer) As Integer
        Dim itemY As Integer = 0
        Dim nItemY As Integer
        Dim index As Integer
        For index = 0 To items.Length - 1
            With items(index)
                nItemY = itemY + .Height
                If y >= itemY And y < nItemY Then
                    Exit For
                End If
                itemY = nItemY
            End With
        Next
        If index > items.Length - 1 Then index = items.Length - 1
        Return index
    End Function

    Public Event aggiungiModulo(ByVal modulo As Integer)
    Public Event ItemDragComplete(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' The item is taken where the menu opens, at the right-click, not where its entry is clicked.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim pos As Point = PointToClient(Control.MousePosition)
        ' Subtracting the non-positive AutoScrollPosition.Y turns the client point into the
        ' content coordinate that getPosition's bands use.
        menuPos = getPosition(pos.Y - AutoScrollPosition.Y - 8)
    End Sub

    Private Sub AggiungiModuloToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AggiungiModuloToolStripMenuItem.Click
        RaiseEvent aggiungiModulo(menuPos)
    End Sub

    Private Sub ucListaModuli_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim posPadre As Point = PointToClient(New Point(e.X, e.Y))
        If e.Button = Windows.Forms.MouseButtons.Right Then
            menuPos = getPosition(posPadre.Y - AutoScrollPosition.Y)
        End If
    End Sub

    Public Sub setMasterBusBaudRate(ByVal baudRate As Integer)
        For i As Integer = 0 To items.Length - 1
            items(i).MasterBusBaudRate = baudRate
        Next
    End Sub

End Class
