' Stand-in for OxyPlot.WindowsForms.PlotView (that package is not served here): a Control that shows
' an OxyPlot.Core PlotModel through OxyPlot's own rendering on a small GDI+ render context (an
' invalidated model is updated at paint time, just before it is rendered), and hands
' mouse and keys to the Controller so that pan, reset and Axis.InverseTransform work.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports OxyPlot

Namespace OxyPlot.WindowsForms

    Public Class PlotView
        Inherits Control
        Implements IPlotView

        Private _model As PlotModel
        Private ReadOnly defaultController As New PlotController()
        Private updatePending As Boolean
        Private updateDataPending As Boolean

        Public Property Controller As IPlotController
        Public Property PanCursor As Cursor = Cursors.Hand
        Public Property ZoomHorizontalCursor As Cursor = Cursors.SizeWE
        Public Property ZoomRectangleCursor As Cursor = Cursors.SizeNWSE
        Public Property ZoomVerticalCursor As Cursor = Cursors.SizeNS

        Public Sub New()
            DoubleBuffered = True
            SetStyle(ControlStyles.Selectable, True)
        End Sub

        Public Property Model As PlotModel
            Get
                Return _model
            End Get
            Set(value As PlotModel)
                If _model IsNot value Then
                    If _model IsNot Nothing Then DirectCast(_model, IPlotModel).AttachPlotView(Nothing)
                    _model = value
                    If _model IsNot Nothing Then DirectCast(_model, IPlotModel).AttachPlotView(Me)
                    InvalidatePlot(True)
                End If
            End Set
        End Property

        Public ReadOnly Property ActualModel As PlotModel Implements IPlotView.ActualModel
            Get
                Return _model
            End Get
        End Property

        Private ReadOnly Property ViewModel As Model Implements IView.ActualModel
            Get
                Return _model
            End Get
        End Property

        Public ReadOnly Property ActualController As IController Implements IView.ActualController
            Get
                Return If(Controller, defaultController)
            End Get
        End Property

        Public ReadOnly Property ClientArea As OxyRect Implements IView.ClientArea
            Get
                Return New OxyRect(0, 0, ClientSize.Width, ClientSize.Height)
            End Get
        End Property

        Public Sub InvalidatePlot(Optional updateData As Boolean = True) Implements IPlotView.InvalidatePlot
            updatePending = True
            updateDataPending = updateDataPending OrElse updateData
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Invalidate)) Else Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _model Is Nothing Then Return
            Dim m As IPlotModel = _model
            SyncLock _model.SyncRoot
                If updatePending Then m.Update(updateDataPending)
                updatePending = False
                updateDataPending = False
                Using rc As New GraphicsRenderContext(e.Graphics)
                    If Not _model.Background.IsUndefined() Then e.Graphics.Clear(ToColor(_model.Background))
                    m.Render(rc, ClientArea)
                End Using
            End SyncLock
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            InvalidatePlot(False)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Capture = True
            ActualController.HandleMouseDown(Me, New OxyMouseDownEventArgs With {
                .ChangedButton = ToButton(e.Button), .ClickCount = e.Clicks,
                .Position = New ScreenPoint(e.X, e.Y), .ModifierKeys = Modifiers()})
        End Sub

        ''' <summary>
        ''' This stub does not pass the mouse entering or leaving the control on to the controller,
        ''' unlike OxyPlot's PlotView, so bindings on those two events never fire.
        ''' </summary>
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            ActualController.HandleMouseMove(Me, New OxyMouseEventArgs With {.Position = New ScreenPoint(e.X, e.Y), .ModifierKeys = Modifiers()})
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Capture = False
            ActualController.HandleMouseUp(Me, New OxyMouseEventArgs With {.Position = New ScreenPoint(e.X, e.Y), .ModifierKeys = Modifiers()})
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            ActualController.HandleMouseWheel(Me, New OxyMouseWheelEventArgs With {.Delta = e.Delta, .Position = New ScreenPoint(e.X, e.Y), .ModifierKeys = Modifiers()})
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim key As OxyKey
            If [Enum].TryParse(e.KeyCode.ToString(), key) Then
                ActualController.HandleKeyDown(Me, New OxyKeyEventArgs With {.Key = key, .ModifierKeys = Modifiers()})
            End If
        End Sub

        Private Shared Function Modifiers() As OxyModifierKeys
            Dim m = OxyModifierKeys.None
            If (ModifierKeys And Keys.Shift) = Keys.Shift Then m = m Or OxyModifierKeys.Shift
            If (ModifierKeys And Keys.Control) = Keys.Control Then m = m Or OxyModifierKeys.Control
            If (ModifierKeys And Keys.Alt) = Keys.Alt Then m = m Or OxyModifierKeys.Alt
            Return m
        End Function

        Private Shared Function ToButton(b As MouseButtons) As OxyMouseButton
            Select Case b
                Case MouseButtons.Left : Return OxyMouseButton.Left
                Case MouseButtons.Right : Return OxyMouseButton.Right
                Case MouseButtons.Middle : Return OxyMouseButton.Middle
                Case MouseButtons.XButton1 : Return OxyMouseButton.XButton1
                Case MouseButtons.XButton2 : Return OxyMouseButton.XButton2
            End Select
            Return OxyMouseButton.None
        End Function

        Friend Shared Function ToColor(c As OxyColor) As Color
            Return Color.FromArgb(c.A, c.R, c.G, c.B)
        End Function

        Public Sub SetCursorType(cursorType As CursorType) Implements IView.SetCursorType
            Select Case cursorType
                Case CursorType.Pan : Cursor = PanCursor
                Case CursorType.ZoomRectangle : Cursor = ZoomRectangleCursor
                Case CursorType.ZoomHorizontal : Cursor = ZoomHorizontalCursor
                Case CursorType.ZoomVertical : Cursor = ZoomVerticalCursor
                Case Else : Cursor = Cursors.Arrow
            End Select
        End Sub

        ''' <summary>
        ''' Both zoom-rectangle methods have empty bodies in this stub, so nothing is drawn while
        ''' the user drags out a rectangle zoom, unlike OxyPlot's PlotView, which draws the
        ''' rectangle over the plot.
        ''' </summary>
        Public Sub HideZoomRectangle() Implements IView.HideZoomRectangle
        End Sub

        Public Sub ShowZoomRectangle(rectangle As OxyRect) Implements IView.ShowZoomRectangle
        End Sub

        ''' <summary>
        ''' Both tracker methods have empty bodies here, so no tracker text appears on the control,
        ''' unlike OxyPlot's PlotView, which shows the hit result's text beside the tracked point.
        ''' </summary>
        Public Sub HideTracker() Implements IPlotView.HideTracker
        End Sub

        Public Sub ShowTracker(trackerHitResult As TrackerHitResult) Implements IPlotView.ShowTracker
        End Sub

        Public Sub SetClipboardText(text As String) Implements IPlotView.SetClipboardText
            Clipboard.SetText(text)
        End Sub
    End Class

    ''' <summary>
    ''' Draws OxyPlot's primitives with GDI+.
    ''' </summary>
    Friend Class GraphicsRenderContext
        Inherits RenderContextBase
        Implements IDisposable

        Private ReadOnly g As Graphics
        Private ReadOnly clips As New Stack(Of Region)

        Public Sub New(graphics As Graphics)
            g = graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        End Sub

        Private Shared Function ToPoints(points As IList(Of ScreenPoint)) As PointF()
            Dim result(points.Count - 1) As PointF
            For i = 0 To points.Count - 1
                result(i) = New PointF(CSng(points(i).X), CSng(points(i).Y))
            Next
            Return result
        End Function

        Private Shared Function NewPen(stroke As OxyColor, thickness As Double, dashArray As Double(), lineJoin As LineJoin) As Pen
            Dim p As New Pen(PlotView.ToColor(stroke), CSng(thickness))
            If dashArray IsNot Nothing AndAlso dashArray.Length > 0 AndAlso thickness > 0 Then
                p.DashPattern = Array.ConvertAll(dashArray, Function(d) CSng(Math.Max(d / thickness, 0.1)))
            End If
            p.LineJoin = If(lineJoin = OxyPlot.LineJoin.Round, Drawing2D.LineJoin.Round, If(lineJoin = OxyPlot.LineJoin.Bevel, Drawing2D.LineJoin.Bevel, Drawing2D.LineJoin.Miter))
            Return p
        End Function

        Public Overrides Sub DrawLine(points As IList(Of ScreenPoint), stroke As OxyColor, thickness As Double, edgeRenderingMode As EdgeRenderingMode, dashArray As Double(), lineJoin As LineJoin)
            If points.Count < 2 OrElse stroke.IsInvisible() OrElse thickness <= 0 Then Return
            Using p = NewPen(stroke, thickness, dashArray, lineJoin)
                g.DrawLines(p, ToPoints(points))
            End Using
        End Sub

        Public Overrides Sub DrawPolygon(points As IList(Of ScreenPoint), fill As OxyColor, stroke As OxyColor, thickness As Double, edgeRenderingMode As EdgeRenderingMode, dashArray As Double(), lineJoin As LineJoin)
            If points.Count < 2 Then Return
            Dim pts = ToPoints(points)
            If fill.IsVisible() Then
                Using b As New SolidBrush(PlotView.ToColor(fill))
                    g.FillPolygon(b, pts)
                End Using
            End If
            If stroke.IsVisible() AndAlso thickness > 0 Then
                Using p = NewPen(stroke, thickness, dashArray, lineJoin)
                    g.DrawPolygon(p, pts)
                End Using
            End If
        End Sub

        Public Overrides Sub DrawEllipse(rect As OxyRect, fill As OxyColor, stroke As OxyColor, thickness As Double, edgeRenderingMode As EdgeRenderingMode)
            Dim r As New RectangleF(CSng(rect.Left), CSng(rect.Top), CSng(rect.Width), CSng(rect.Height))
            If fill.IsVisible() Then
                Using b As New SolidBrush(PlotView.ToColor(fill))
                    g.FillEllipse(b, r)
                End Using
            End If
            If stroke.IsVisible() AndAlso thickness > 0 Then
                Using p As New Pen(PlotView.ToColor(stroke), CSng(thickness))
                    g.DrawEllipse(p, r)
                End Using
            End If
        End Sub

        Private Shared Function NewFont(fontFamily As String, fontSize As Double, fontWeight As Double) As Font
            Dim style = If(fontWeight >= 700, FontStyle.Bold, FontStyle.Regular)
            Return New Font(If(String.IsNullOrEmpty(fontFamily), "Arial", fontFamily), CSng(Math.Max(fontSize, 1)) * 0.75F, style)
        End Function

        ''' <summary>
        ''' The maxSize argument is ignored here, so text is never limited to the size the plot
        ''' allows, unlike OxyPlot's own GDI+ render context, which cuts the drawn text to it.
        ''' </summary>
        Public Overrides Sub DrawText(p As ScreenPoint, text As String, fill As OxyColor, fontFamily As String, fontSize As Double, fontWeight As Double, rotate As Double, halign As HorizontalAlignment, valign As VerticalAlignment, maxSize As OxySize?)
            If String.IsNullOrEmpty(text) OrElse fill.IsInvisible() Then Return
            Using f = NewFont(fontFamily, fontSize, fontWeight), b As New SolidBrush(PlotView.ToColor(fill))
                Dim size = g.MeasureString(text, f)
                Dim dx = If(halign = HorizontalAlignment.Center, -size.Width / 2, If(halign = HorizontalAlignment.Right, -size.Width, 0))
                Dim dy = If(valign = VerticalAlignment.Middle, -size.Height / 2, If(valign = VerticalAlignment.Bottom, -size.Height, 0))
                Dim state = g.Save()
                g.TranslateTransform(CSng(p.X), CSng(p.Y))
                g.RotateTransform(CSng(rotate))
                g.DrawString(text, f, b, dx, dy)
                g.Restore(state)
            End Using
        End Sub

        Public Overrides Function MeasureText(text As String, fontFamily As String, fontSize As Double, fontWeight As Double) As OxySize
            If String.IsNullOrEmpty(text) Then Return OxySize.Empty
            Using f = NewFont(fontFamily, fontSize, fontWeight)
                Dim size = g.MeasureString(text, f)
                Return New OxySize(size.Width, size.Height)
            End Using
        End Function

        ''' <summary>
        ''' The opacity and interpolate arguments are ignored here, so images are always drawn
        ''' opaque with GDI+'s default interpolation, while OxyPlot's own GDI+ render context
        ''' applies both.
        ''' </summary>
        Public Overrides Sub DrawImage(source As OxyImage, srcX As Double, srcY As Double, srcWidth As Double, srcHeight As Double, destX As Double, destY As Double, destWidth As Double, destHeight As Double, opacity As Double, interpolate As Boolean)
            Using ms As New IO.MemoryStream(source.GetData()), img = Image.FromStream(ms)
                g.DrawImage(img, New RectangleF(CSng(destX), CSng(destY), CSng(destWidth), CSng(destHeight)), New RectangleF(CSng(srcX), CSng(srcY), CSng(srcWidth), CSng(srcHeight)), GraphicsUnit.Pixel)
            End Using
        End Sub

        Public Overrides ReadOnly Property ClipCount As Integer
            Get
                Return clips.Count
            End Get
        End Property

        Public Overrides Sub PushClip(clippingRectangle As OxyRect)
            clips.Push(g.Clip)
            g.SetClip(New RectangleF(CSng(clippingRectangle.Left), CSng(clippingRectangle.Top), CSng(clippingRectangle.Width), CSng(clippingRectangle.Height)), CombineMode.Intersect)
        End Sub

        Public Overrides Sub PopClip()
            g.Clip = clips.Pop()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
