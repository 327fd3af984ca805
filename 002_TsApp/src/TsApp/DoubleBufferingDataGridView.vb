' DataGridView with double buffering turned on, so it draws off-screen and flickers less when
' redrawn.
Namespace TsApp
Public Class DoubleBufferingDataGridView
    Inherits DataGridView
    Public Sub New()
        Me.DoubleBuffered = True
    End Sub
End Class
End Namespace
