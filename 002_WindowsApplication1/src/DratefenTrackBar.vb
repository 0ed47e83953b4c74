Option Strict On
Option Explicit On

Public Class DratefenTrackBar

    Inherits System.Windows.Forms.TrackBar

    Public Sub New()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        ' Messages with code &H14 (WM_ERASEBKGND) never reach the base handler: WndProc below drops
        ' them.
        Me.SetStyle(ControlStyles.EnableNotifyMessage, True)

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg <> &H14 Then
            MyBase.WndProc(m)
        End If
    End Sub

End Class
