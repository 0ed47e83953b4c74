''' <summary>
''' Shows one module as a clickable tile and can only be created through the shared Initialize
''' factory, because the constructor is private. The factory stores the module and the bus mode,
''' shows the module's normal image and sizes the tile's width to that image. Hovering sets a flag
''' that makes Paint draw a red frame. A click first checks the read or write list against its
''' maximum, and only if there is room does it raise RWBusItemMouseClick carrying the module.
''' </summary>
Public Class ucS401RWBusItem

    Public Event RWBusItemMouseClick(sender As Object, e As ucS401RWBusItemEventArgs)

    Private _drawFocusRect As Boolean = False
    Private _modulo As clsModule
    Private _busMode As frmSetLettureScritture.EnumSettingType

    Private Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Any exception while building the tile, such as a missing ImageNormal that makes
    ''' BackgroundImage.Width fail, returns Nothing instead of a tile.
    ''' </summary>
    Public Shared Function Initialize(ByRef modulo As clsModule, ByVal busMode As frmSetLettureScritture.EnumSettingType) As ucS401RWBusItem
        Try
            Dim item As New ucS401RWBusItem

            item._busMode = busMode
            item._modulo = modulo
            'carica l'immagine del modulo
            item.BackgroundImage = modulo.ModuleIni.ImageNormal
            ' Width follows the image so tiles sit edge to edge in the bus, and the height stays
            ' as the designer set it.
            item.Width = item.BackgroundImage.Width

            Return item
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub ucS401RWBusItem_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        'se è stata raggiunta la capienza  massima esce
        If _busMode = frmSetLettureScritture.EnumSettingType.Reading Then
            ' When the list already holds max_letture entries, the error message is shown and no
            ' event is raised, so the bus never opens the dialog.
            If clsS401cfg.ListLetture.Count = max_letture Then
                Procedura_guidata.visualizzaMsgErrore(My.Resources.raggiunteMaxLetture, Nothing)
                Exit Sub
            End If
        Else
            If clsS401cfg.ListScritture.Count = max_scritture Then
                Procedura_guidata.visualizzaMsgErrore(My.Resources.raggiunteMaxScritture, Nothing)
                Exit Sub
            End If
        End If

        Dim arg As New ucS401RWBusItemEventArgs
        arg.Modulo = _modulo
        RaiseEvent RWBusItemMouseClick(Me, arg)
    End Sub

    Private Sub ucS401RWBusItem_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        _drawFocusRect = True
        ' Refresh repaints at once, so the frame appears or disappears as soon as the pointer
        ' crosses the edge.
        Me.Refresh()
    End Sub

    Private Sub ucS401RWBusItem_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        _drawFocusRect = False
        Me.Refresh()
    End Sub

    Private Sub ucS401RWBusItem_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If _drawFocusRect Then
            ' A 3-pixel pen is drawn centred on the rectangle's edge, so insetting by 1 and
            ' shrinking by 3 keeps the stroke inside the control. For example, a width of 100
            ' gives edges at x=1 and x=98.
            Dim Area As New Rectangle(1, 1, Me.Width - 3, Me.Height - 3)
            Using p As New Pen(Color.Red, 3)
                e.Graphics.DrawRectangle(p, Area)
            End Using
        End If
    End Sub

End Class

''' <summary>
''' Carries the clicked tile's module to the bus, which passes it on to
''' frmSetLettureScritture.Initialize.
''' </summary>
Public Class ucS401RWBusItemEventArgs
    Inherits EventArgs

    Public Modulo As clsModule
End Class
