''' <summary>
''' A user control that shows one module's normal image as its background, centred and exactly as
''' wide as that image. It can only be built through the shared Initialize factory, because the
''' constructor is private. A left mouse press starts a Move drag that carries the control itself,
''' and the context menu item raises Delete so the owning bus can remove it.
''' </summary>
Public Class ucS401cfgMasterBusItem
    Dim _moduleIni As clsModuleIni

    ''''''''''''''''''
    'UI designer
    ''''''''''''''''''
    Public Event Delete(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.EnableNotifyMessage, True)

        ToolStripMenuItem1.Text = My.Resources.rimuoviModuloDaBus
    End Sub
    ''' <summary>
    ''' If moduleIni is Nothing or reading its image fails, the message is logged and Nothing is
    ''' returned instead of a control.
    ''' </summary>
    Public Shared Function Initialize(ByRef moduleIni As clsModuleIni) As ucS401cfgMasterBusItem
        Try
            Dim modulo As New ucS401cfgMasterBusItem

            modulo._moduleIni = moduleIni

            modulo.BackgroundImage = moduleIni.ImageNormal
            modulo.Width = moduleIni.ImageNormal.Width
            modulo.BackgroundImageLayout = ImageLayout.Center

            Return modulo
        Catch ex As Exception
            Console.WriteLine("ucS401cfgMasterBusItem.Initialize failed: {0}", ex.Message)
            Return Nothing
        End Try
    End Function

    Private Sub ucS401cfgMasterBusItem_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' Start the Drag-&-Drop operation from here
        DragDropStart(e)
    End Sub
    Private Sub DragDropStart(ByVal e As MouseEventArgs)
        ' start DragDrop
        If e.Button = MouseButtons.Left Then
            ' The data passed is Me, so a drop target can test for this type with GetDataPresent
            ' and get the instance back.
            DoDragDrop(Me, DragDropEffects.Move)
        End If
    End Sub
    'Rimozione modulo dal bus
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The text is rebuilt each time the menu opens, because _moduleIni is not yet set when the
        ' constructor assigns the text.
        ToolStripMenuItem1.Text = My.Resources.rimuoviModuloDaBus & _moduleIni.Name
    End Sub
    Protected Overrides Sub OnNotifyMessage(ByVal m As Message)
        ' Filter out the WM_ERASEBKGND message
        If m.Msg <> &H14 Then
            MyBase.OnNotifyMessage(m)
        End If
    End Sub
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        RaiseEvent Delete(Me, New EventArgs())
    End Sub
End Class
