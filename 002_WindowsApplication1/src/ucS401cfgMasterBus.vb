''' <summary>
''' Strip of module controls whose order mirrors clsS401cfg.ListModuli. Index i in _items and in
''' ListModuli must be the same module, because deletes and moves use one index for both.
''' </summary>
Public Class ucS401cfgMasterBus

    '''''''''''''''''
    'UI designer
    ''''''''''''''''''
    Private _items As New List(Of ucS401cfgMasterBusItem)
    ''' <summary>
    ''' Pixel gap between neighbouring modules. The drop marker is also shifted left by this amount.
    ''' </summary>
    Const _distance As Integer = 2

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.EnableNotifyMessage, True)
        ' enable horizontal autoscroll
        HorizontalScroll.Enabled = True
        HorizontalScroll.Visible = True
        HScroll = True
        'disable vertical scroll bar
        VerticalScroll.Enabled = False
        VerticalScroll.Visible = False
        VScroll = False
    End Sub
    Protected Overrides Sub OnNotifyMessage(ByVal m As Message)
        ' Filter out the WM_ERASEBKGND message
        If m.Msg <> &H14 Then
            MyBase.OnNotifyMessage(m)
        End If
    End Sub

    'CLEAR
    Private Sub Clear()
        For Each modulo As ucS401cfgMasterBusItem In _items
            Me.Controls.Remove(modulo)
            RemoveHandler modulo.Delete, AddressOf DeleteEventHandler
            modulo.Dispose()
        Next
        _items.Clear()
    End Sub

    ''' <summary>
    ''' Inizializza controllo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize()
        ' Items are created in ListModuli order so the two lists start out index-aligned.
        Try
            Clear()
            For Each modulo As clsModule In clsS401cfg.ListModuli
                Dim moduleIni As clsModuleIni = clsModuleIniList.GetItemByName(modulo.Name)
                Dim controllo As ucS401cfgMasterBusItem = ucS401cfgMasterBusItem.Initialize(moduleIni)
                _items.Add(controllo)
                Me.Controls.Add(controllo)
                AddHandler controllo.Delete, AddressOf DeleteEventHandler
            Next
            refreshView()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pannello drag&drop esce da ucS401cfgMasterBus
    ''' </summary>
    Private Sub ucS401cfgMasterBus_DragLeave(sender As Object, e As EventArgs) Handles Me.DragLeave
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Pannello drag&drop dentro ucS401cfgMasterBus
    ''' </summary>
    Private Sub ucS401cfgMasterBus_DragOver(sender As Object, e As DragEventArgs) Handles Me.DragOver
        Dim x As Integer = Me.PointToClient(New Point(e.X, e.Y)).X
        ' With an empty strip the marker always sits at the far left.
        If (_items.Count = 0) Then
            Panel1.Left = 0
        Else
            Dim sopra As Integer = getPosition(x)
            Dim item As ucS401cfgMasterBusItem
            If (sopra < _items.Count) Then
                item = _items.Item(sopra)
                Panel1.Left = item.Left - _distance

            Else
                item = _items.Item((_items.Count - 1))
                Panel1.Left = item.Right - _distance
            End If
        End If
        ' Keeps the marker visible when the first module starts at x = 0 (0 - 2 would be
        ' off-screen).
        If (Panel1.Left < 0) Then Panel1.Left = 0
        Panel1.Visible = True
        Panel1.BringToFront()
        Refresh()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Area ucS401cfgMasterBus rilascia controllo ModuleItem lasciato da Drag&Drop
    ''' </summary>
    Private Sub ucS401cfgMasterBus_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        Panel1.Visible = False
        Try
            If (e.Data.GetDataPresent(GetType(ucListaModuliItem))) Then
                Dim controlloOrigine As ucListaModuliItem = CType(e.Data.GetData(GetType(ucListaModuliItem)), ucListaModuliItem)
                Dim sopra As Integer = getPosition(Me.PointToClient(New Point(e.X, e.Y)).X)
                'nuovo modulo proveniente da ListaModuli
                If (clsS401cfg.InsertNewModule(controlloOrigine.ModuleIni, sopra) = -1) Then Exit Sub
                addNewItem(controlloOrigine.ModuleIni, sopra)

            ElseIf (e.Data.GetDataPresent(GetType(ucS401cfgMasterBusItem))) Then
                ' Reordering needs at least two modules.
                If (_items.Count < 2) Then Exit Sub 'non c'è bisogno di spostare un elemento se è solo uno
                Dim controlloOrigine As ucS401cfgMasterBusItem = CType(e.Data.GetData(GetType(ucS401cfgMasterBusItem)), ucS401cfgMasterBusItem)
                Dim pos As Integer = getPosition(Me.PointToClient(New Point(e.X, e.Y)).X)
                ' Right of the dragged module the marker is drawn before the target module, so the
                ' module goes just before it.
                If pos > _items.IndexOf(controlloOrigine) Then pos -= 1
                ' Dropping past the last module moves the dragged one to the end.
                If (pos = _items.Count) Then pos = _items.Count - 1
                'Si sposta l'elemento all'interno ristrutturando tutto il bus
                Dim posOLD As Integer = _items.IndexOf(controlloOrigine)
                If (pos = posOLD) Then Exit Sub
                ' Moving right: remove first, then insert. For [A,B,C,D] with B from 1 to 3, this
                ' gives [A,C,D,B].
                If (pos > posOLD) Then
                    'n > pos
                    _items.RemoveAt(posOLD)
                    _items.Insert(pos, controlloOrigine)
                Else
                    'n < pos
                    _items.Insert(pos, controlloOrigine)
                    ' Moving left: the insert has shifted the original one place right, so remove
                    ' at posOLD + 1. For D from 3 to 1: [A,D,B,C,D] becomes [A,D,B,C].
                    _items.RemoveAt(posOLD + 1)
                End If
                clsS401cfg.ChangeModulePosition(posOLD, pos)
            End If
            refreshView()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Area ucS401cfgMasterBus riceve controllo ModuleItem trascinato da Drag&Drop
    ''' </summary>
    Private Sub ucS401cfgMasterBus_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        'trascinato moduliItem da listaModuli
        If (e.Data.GetDataPresent(GetType(ucListaModuliItem))) Then
            ' These effects must match what the drag sources offer, or DragDrop never fires.
            e.Effect = DragDropEffects.Copy
            Return
        End If
        'trascinato ModuloItem nella configurazione
        If (e.Data.GetDataPresent(GetType(ucS401cfgMasterBusItem))) Then
            e.Effect = DragDropEffects.Move
            Return
        End If
        e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Ritorna la posizione del controllo in elenco
    ''' </summary>
    Private Function getPosition(x As Integer) As Integer
        For Each controllo As ucS401cfgMasterBusItem In _items
            ' Returns the first module whose right edge is at or beyond x, or Count to mean "after
            ' the last".
            If (x <= controllo.Right) Then Return _items.IndexOf(controllo)
        Next
        Return _items.Count()
    End Function

    Public Sub AddNewModule(ByRef moduleIni As clsModuleIni)
        If (clsS401cfg.InsertNewModule(moduleIni, _items.Count) <> -1) Then
            ' Same index for the configuration and the strip, so the new control goes at the end
            ' of both.
            addNewItem(moduleIni, _items.Count)
        End If
    End Sub
    Private Sub addNewItem(ByRef moduleIni As clsModuleIni, ByVal pos As Integer)
        Dim controlloItem As ucS401cfgMasterBusItem = ucS401cfgMasterBusItem.Initialize(moduleIni)
        _items.Insert(pos, controlloItem)
        Me.Controls.Add(_items.Item(pos))
        AddHandler controlloItem.Delete, AddressOf DeleteEventHandler
        refreshView()
        Refresh()
    End Sub
    ''' <summary>
    ''' Aggiorna lo schema del modulo in mcs401Control
    ''' </summary>
    Private Sub refreshView()
        Dim xPos As Integer = 0
        For i As Integer = 0 To _items.Count - 1
            Dim controllo As ucS401cfgMasterBusItem = _items.Item(i)
            ' AutoScrollPosition.X is zero or negative, so layout follows the scrolled content.
            ' Scrolled 100 px, widths 46: x = -100, -52, -4.
            controllo.Location = New Point((xPos + AutoScrollPosition.X), 0)
            xPos += controllo.Size.Width + _distance
        Next
        Return
    End Sub

    Private Sub DeleteEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' Configuration entries are removed by the same index, which relies on both lists staying
        ' aligned.
        Dim item As Integer = _items.IndexOf(CType(sender, ucS401cfgMasterBusItem))
        Me.Controls.Remove(_items.Item(item))
        clsS401cfg.ListModuli.RemoveAt(item)
        ' Must run before RemoveAt, because it reads the item through _items.
        RemoveHandler _items.Item(item).Delete, AddressOf DeleteEventHandler
        _items.RemoveAt(item)
        refreshView()
    End Sub

End Class
