' Panel set to draw everything, background included, during WM_PAINT into an off-screen buffer and
' to repaint whole on every resize, which reduces flicker.
Imports System.Windows.Forms

Namespace TsApp
Public Class BufferingPanel
    Inherits Panel
    Public Sub New()
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
    End Sub
End Class
End Namespace
