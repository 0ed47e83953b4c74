' Shows a horizontally scrolling strip of module tiles, one for each entry in
' clsS401cfg.ListModuli, placed left to right with a small gap. Initialize must be called to build
' or rebuild the strip. It stores the bus mode, which each tile click later passes to
' frmSetLettureScritture.Initialize. When that call returns True, the control raises
' ChangedReadItems in Reading mode and ChangedWriteItems in any other mode.
Imports System.ComponentModel

Public Class ucS401RWBus

    Public Event ChangedReadItems(sender As Object, e As EventArgs)
    Public Event ChangedWriteItems(sender As Object, e As EventArgs)

    Private _busMode As frmSetLettureScritture.EnumSettingType
    Private Const distance As Integer = 2

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetStyle(ControlStyles.AllPaintingInWmPaint _
                 Or ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.EnableNotifyMessage, True)

        'abilita la scrollbar orizzontale (e lascia disabilitata quella verticale)
        HorizontalScroll.Enabled = True
        HorizontalScroll.Visible = True
        HScroll = True
        VerticalScroll.Enabled = False
        VerticalScroll.Visible = False
        VScroll = False

        'carica l'immagine del bus S401
        BackgroundImage = My.Resources.bus_00
        BackgroundImageLayout = ImageLayout.Tile
    End Sub

    Protected Overrides Sub OnNotifyMessage(ByVal m As Message)
        If (m.Msg <> &H14) Then
            MyBase.OnNotifyMessage(m)
        End If
    End Sub

    Public Sub Initialize(ByVal busMode As frmSetLettureScritture.EnumSettingType)
        _busMode = busMode
        ' ToArray takes a snapshot, because disposing a child removes it from Controls while the
        ' loop is running; disposing also frees tiles that Clear alone would only detach.
        For Each item As Control In Controls.OfType(Of ucS401RWBusItem)().ToArray()
            item.Dispose()
        Next
        Controls.Clear()
        'carica i moduli nel bus
        For Each modulo As clsModule In clsS401cfg.ListModuli
            Dim moduleImage As ucS401RWBusItem = ucS401RWBusItem.Initialize(modulo, busMode)
            moduleImage.Top = 0
            If Controls.Count > 0 Then
                ' Each tile starts distance pixels past the right edge of the last control added,
                ' so a previous Right of 120 gives a Left of 122 when the strip is not scrolled.
                moduleImage.Left = AutoScrollPosition.X + Controls(Controls.Count - 1).Right + distance
            Else
                moduleImage.Left = 0
            End If
            Controls.Add(moduleImage)

            ' Every tile's click goes to the same handler, which reads the module from the event
            ' args.
            AddHandler moduleImage.RWBusItemMouseClick, AddressOf RWBusItemMouseClickEventHandler
        Next
    End Sub

    Private Sub RWBusItemMouseClickEventHandler(ByVal sender As Object, ByVal e As ucS401RWBusItemEventArgs)
        ' A change event is raised only when the dialog call returns True, and the stored mode
        ' picks which event is raised.
        If frmSetLettureScritture.Initialize(e.Modulo, _busMode) Then
            If (_busMode = frmSetLettureScritture.EnumSettingType.Reading) Then
                RaiseEvent ChangedReadItems(Me, New EventArgs)
            Else
                RaiseEvent ChangedWriteItems(Me, New EventArgs)
            End If
        End If
    End Sub

End Class
