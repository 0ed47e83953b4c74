''' <summary>
''' Immagine di un dip-switch: ogni bit di Value e' un interruttore ON (in alto) o OFF (in basso).
''' work8 sceglie il dip a 8 interruttori (moduli "ZC"), altrimenti 12; LsbAtRight mette il bit 0
''' a destra.
''' </summary>
Public Class ucDratefenDIPSW
    Inherits System.Windows.Forms.UserControl

    Private _value As Integer
    Private _lsbAtRight As Boolean
    Private _work8 As Boolean

    Public Sub New()
        ' Double buffering, with all drawing done in OnPaint, avoids flicker when property changes
        ' redraw the control.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
    End Sub

    ''' <summary>
    ''' Each setter calls Invalidate so the switches are redrawn straight away.
    ''' </summary>
    Public Property Value As Integer
        Get
            Return _value
        End Get
        Set(value As Integer)
            _value = value
            Invalidate()
        End Set
    End Property

    Public Property LsbAtRight As Boolean
        Get
            Return _lsbAtRight
        End Get
        Set(value As Boolean)
            _lsbAtRight = value
            Invalidate()
        End Set
    End Property

    Public Property work8 As Boolean
        Get
            Return _work8
        End Get
        Set(value As Boolean)
            _work8 = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The slot width is the inner width split evenly, e.g. width 200 with 8 switches gives 24
        ' pixels each.
        Dim n As Integer = If(_work8, 8, 12)
        Dim w As Integer = (Width - 8) \ n
        For i As Integer = 0 To n - 1
            ' With LsbAtRight the leftmost slot shows the highest bit, e.g. bit 7 on the 8-switch
            ' dip.
            Dim bit As Integer = If(_lsbAtRight, n - 1 - i, i)
            ' Bits of Value above n-1 are not drawn.
            Dim isOn As Boolean = (_value And (1 << bit)) <> 0
            Dim slot As New Rectangle(4 + i * w + 3, 16, w - 6, Height - 34)
            e.Graphics.FillRectangle(Brushes.White, slot)
            ' The knob fills the upper half of the slot when ON and the lower half when OFF.
            Dim knob As New Rectangle(slot.X + 2, If(isOn, slot.Y + 2, slot.Y + slot.Height \ 2), slot.Width - 4, slot.Height \ 2 - 2)
            e.Graphics.FillRectangle(Brushes.DimGray, knob)
            ' Labels count from 1, so bit 0 is shown as switch 1.
            TextRenderer.DrawText(e.Graphics, CStr(bit + 1), Font, New Rectangle(4 + i * w, Height - 16, w, 14), Color.White, TextFormatFlags.HorizontalCenter)
        Next
        ' Marks the top edge as the ON side.
        TextRenderer.DrawText(e.Graphics, "ON", Font, New Point(4, 1), Color.White)
    End Sub

End Class
