' Stand-in for vbAccelerator.Components.ImageList.ImageListDrag (outside code that no registry
' serves): shows an image of an ImageList at the mouse cursor while a drag runs, and hides it
' when the drag ends. Only the members the program calls.
Imports System.Drawing
Imports System.Windows.Forms

Namespace vbAccelerator.Components.ImageList

    Public Class ImageListDrag

        Private _window As Form
        Private _hotSpot As Point

        Public Property Imagelist As System.Windows.Forms.ImageList

        ''' <summary>Starts showing image index at the cursor; x, y is the image's offset from the
        ''' cursor, so the image never lies under the cursor and the drop target stays reachable.</summary>
        Public Sub StartDrag(ByVal index As Integer, ByVal x As Integer, ByVal y As Integer)
            CompleteDrag()
            If Imagelist Is Nothing OrElse index < 0 OrElse index >= Imagelist.Images.Count Then Return
            _hotSpot = New Point(x, y)
            _window = New DragWindow()
            _window.FormBorderStyle = FormBorderStyle.None
            _window.ShowInTaskbar = False
            _window.TopMost = True
            _window.StartPosition = FormStartPosition.Manual
            _window.BackgroundImage = Imagelist.Images(index)
            _window.Size = Imagelist.ImageSize
            _window.Opacity = 0.7
            DragDrop()
            _window.Show()
        End Sub

        ''' <summary>Moves the image to the cursor; called while the drag gives feedback.</summary>
        Public Sub DragDrop()
            If _window IsNot Nothing Then
                Dim p As Point = Cursor.Position
                _window.Location = New Point(p.X + _hotSpot.X, p.Y + _hotSpot.Y)
            End If
        End Sub

        Public Sub CompleteDrag()
            If _window IsNot Nothing Then
                _window.Close()
                _window.Dispose()
                _window = Nothing
            End If
        End Sub

        Private Class DragWindow
            Inherits Form
            Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

    End Class

End Namespace
