''' <summary>
''' One module row: it shows the module's name and small image and, once MasterBusBaudRate is set,
''' whether the module supports the master bus speed. New is private, so instances come only from
''' the shared Initialize. A left press on the row, its label or its picture starts a drag that
''' carries the row itself, with ilsDrag showing the module's normal image. When the drag ends, the
''' row raises DragComplete for the owning list.
''' </summary>
Public Class ucListaModuliItem

    Public Event DragComplete(ByVal sender As Object, ByVal e As System.EventArgs)
    Private _moduleIni As clsModuleIni

    Public ReadOnly Property ModuleIni() As clsModuleIni
        Get
            Return _moduleIni
        End Get
    End Property

    Private Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.EnableNotifyMessage, True)
        Me.BackColor = Color.Transparent
        Me.txtModulo.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' If any step throws, for example when the module has no small or normal image, the half-built
    ''' control is disposed and the function returns Nothing.
    ''' </summary>
    Public Shared Function Initialize(ByRef moduleIni As clsModuleIni) As ucListaModuliItem

        Dim listaModuliItem As New ucListaModuliItem
        Try
            listaModuliItem._moduleIni = moduleIni
            listaModuliItem.txtModulo.Text = moduleIni.Name
            listaModuliItem.pbModulo.Image = moduleIni.ImageSmall
            listaModuliItem.pbModulo.Size = moduleIni.ImageSmall.Size
            listaModuliItem.txtModulo.Left = moduleIni.ImageSmall.Width
            ' ImageSize is set before Add so the normal image is stored at its own size and not
            ' scaled to the list's default size.
            listaModuliItem.ImageList1.ImageSize = moduleIni.ImageNormal.Size
            listaModuliItem.ImageList1.Images.Add(moduleIni.ImageNormal)
            Return listaModuliItem
        Catch ex As Exception
            listaModuliItem.Dispose()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Stays False until MasterBusBaudRate is first set, so every press before that shows the
    ''' unsupported-speed error.
    ''' </summary>
    Dim _dragAndDropEnabled As Boolean = False
    Public WriteOnly Property MasterBusBaudRate() As Integer
        Set(ByVal value As Integer)
            ' The result of HasBaudRate for this speed both allows or blocks dragging and sets the
            ' label's text and colour.
            _dragAndDropEnabled = _moduleIni.HasBaudRate(value)
            SetDragDropCapability(_dragAndDropEnabled)
        End Set
    End Property

    Public ReadOnly Property ItemName() As String
        Get
            Return txtModulo.Text
        End Get
    End Property


    '******************************************************************
    '* Drag and drop
    '******************************************************************
    Private Sub ucListaModuliItem_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles Me.GiveFeedback
        ilsDrag.DragDrop()
    End Sub

    Private Sub ucListaModuliItem_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        DragDropStart(e)
    End Sub

    Private Sub txtModulo_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles txtModulo.GiveFeedback
        ilsDrag.DragDrop()
    End Sub

    Private Sub txtModulo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtModulo.MouseDown
        DragDropStart(e)
    End Sub

    Private Sub pbModulo_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles pbModulo.GiveFeedback
        ilsDrag.DragDrop()
    End Sub


    Private Sub pbModulo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbModulo.MouseDown
        DragDropStart(e)
    End Sub

    Private Sub SetDragDropCapability(ByVal enabled As Boolean)
        If enabled Then
            lblAvailable.Text = My.Resources.modListDisponibile
            lblAvailable.ForeColor = Color.Lime
        Else
            lblAvailable.Text = My.Resources.modListNonDisponibile
            lblAvailable.ForeColor = Color.Red
        End If
    End Sub

    Protected Overrides Sub OnNotifyMessage(ByVal m As System.Windows.Forms.Message)
        If m.Msg <> &H14 Then
            MyBase.OnNotifyMessage(m)
        End If
    End Sub

    Private ilsDrag As New vbAccelerator.Components.ImageList.ImageListDrag
    Private Sub DragDropStart(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' This check comes before the button test, so a press with any button on an unavailable
        ' module shows the error and starts no drag.
        If Not _dragAndDropEnabled Then
            Procedura_guidata.visualizzaMsgErrore("Il modulo non può essere usato perché non supporta la velocità di comunicazione del bus master", Nothing)
            Return
        End If

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ilsDrag.Imagelist = Me.ImageList1
            ' Image 0 is the normal image that Initialize added.
            ilsDrag.StartDrag(0, 10, 50)
            ' DoDragDrop blocks until the user drops or cancels, and the target receives this row,
            ' whose ModuleIni identifies the module.
            DoDragDrop(Me, DragDropEffects.Copy)
            ilsDrag.CompleteDrag()
            ' Raised after every drag, whether dropped or cancelled, because the effect that
            ' DoDragDrop returns is not checked.
            RaiseEvent DragComplete(Me, New EventArgs)
        End If
    End Sub
End Class
