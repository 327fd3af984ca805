' Turns comma-separated coordinate records and one row of the Dgv_Hosen grid into OxyPlot
' annotations. It also measures how far named polygon points lie, at right angles, from that row's
' line. When Rbt_Nup is checked, the file and grid coordinates are used as read. Otherwise each
' point is shifted by the origin in Txt_LocalY and Txt_LocalX and rotated by Txt_LocalAngle
' degrees, and the Y-type value becomes the horizontal plot coordinate. Hosen and Alarm read the
' same grid row, chosen by Lbl_idx. Alarm writes the distance text boxes, and the TextChanged
' handlers then color those boxes against the limit in Txt_Kikakuchi.
Imports System.IO
Imports OxyPlot
Imports OxyPlot.Annotations

Namespace TsApp
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one smooth curve from a record of at least 11 fields. Fields 0 to 9 are five
    ''' coordinate pairs, with the even index first, and field 10 is an HTML color. A shorter array
    ''' throws when indexed.
    ''' </summary>
    Private Function CreateArcAnnotation(values As String(), dxfColor As Color) As Annotation
        'ひき線への法線を長円
        Dim arc As New PolylineAnnotation()

        arc.StrokeThickness = 1
        arc.LineStyle = LineStyle.Solid
        ' A canonical spline bends the line so that it passes through all five points, rather than
        ' drawing four straight segments.
        arc.InterpolationAlgorithm = InterpolationAlgorithms.CanonicalSpline

        ' Exact, case-sensitive match: pure white or black from the file is replaced by dxfColor.
        If values(10) = "#FFFFFF" Or values(10) = "#ffffff" Or values(10) = "#000000" Then
            arc.Color = ToOxyColor(dxfColor)
        Else
            arc.Color = ToOxyColor(ColorTranslator.FromHtml(values(10)))
        End If
        ' In Nup mode each pair is plotted as stored, so the even-index field is the horizontal
        ' coordinate.
        If Rbt_Nup.Checked Then
            arc.Points.AddRange({
                New DataPoint(CDbl(values(0)), CDbl(values(1))),
                New DataPoint(CDbl(values(2)), CDbl(values(3))),
                New DataPoint(CDbl(values(4)), CDbl(values(5))),
                New DataPoint(CDbl(values(6)), CDbl(values(7))),
                New DataPoint(CDbl(values(8)), CDbl(values(9)))
                })
        Else

            ' The even-index field is treated as Y and the odd one as X. Both are offset from the
            ' local origin and rotated counterclockwise by the angle. Example: origin (0,0), angle
            ' 90, values(0)=1, values(1)=0 give diffY=1 and diffX=0, so the point is (0,1).
            Dim diffY_1 As Double = (CDbl(values(0)) - CDbl(Txt_LocalY.Text))
            Dim diffX_1 As Double = (CDbl(values(1)) - CDbl(Txt_LocalX.Text))
            ' Txt_LocalAngle, Txt_LocalX and Txt_LocalY are re-parsed with CDbl for every term, so
            ' each must hold a number or the conversion throws.
            Dim rotatedX_1 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_1 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_1
            Dim rotatedY_1 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_1 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_1
            Dim diffY_2 As Double = (CDbl(values(2)) - CDbl(Txt_LocalY.Text))
            Dim diffX_2 As Double = (CDbl(values(3)) - CDbl(Txt_LocalX.Text))
            Dim rotatedX_2 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_2 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_2
            Dim rotatedY_2 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_2 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_2
            Dim diffY_3 As Double = (CDbl(values(4)) - CDbl(Txt_LocalY.Text))
            Dim diffX_3 As Double = (CDbl(values(5)) - CDbl(Txt_LocalX.Text))
            Dim rotatedX_3 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_3 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_3
            Dim rotatedY_3 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_3 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_3
            Dim diffY_4 As Double = (CDbl(values(6)) - CDbl(Txt_LocalY.Text))
            Dim diffX_4 As Double = (CDbl(values(7)) - CDbl(Txt_LocalX.Text))
            Dim rotatedX_4 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_4 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_4
            Dim rotatedY_4 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_4 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_4
            Dim diffY_5 As Double = (CDbl(values(8)) - CDbl(Txt_LocalY.Text))
            Dim diffX_5 As Double = (CDbl(values(9)) - CDbl(Txt_LocalX.Text))
            Dim rotatedX_5 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_5 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_5
            Dim rotatedY_5 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_5 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_5
            arc.Points.AddRange({
            New DataPoint(rotatedX_1, rotatedY_1),
            New DataPoint(rotatedX_2, rotatedY_2),
            New DataPoint(rotatedX_3, rotatedY_3),
            New DataPoint(rotatedX_4, rotatedY_4),
            New DataPoint(rotatedX_5, rotatedY_5)
            })
        End If
        Return arc
    End Function
    Private Sub ProcessDXFTextAnnotations(PlotModelName As PlotModel, dxfColor As Color)

        ' The file sits at a fixed path under the executable's folder. If it is absent, no labels
        ' are added and no error is raised.
        Dim txtfilePath As String = Application.StartupPath & "\DXF\TEXT.txt"
        If File.Exists(txtfilePath) Then
            ' Registering the code-pages provider lets GetEncoding(932) succeed on runtimes that
            ' ship only the core encodings.
            System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
            Using reader As StreamReader = New StreamReader(txtfilePath, enc)
                While Not reader.EndOfStream
                    ' Field 0 is the label, fields 1 and 2 are the position, field 3 is the angle
                    ' in degrees and field 5 is the color. The label cannot contain a comma,
                    ' because the split would shift every later field. A line with fewer than six
                    ' fields throws.
                    Dim values As String() = reader.ReadLine.Split(","c)
                    Dim txtAnnotation As New TextAnnotation With {
                        .Font = "HG創英角ｺﾞｼｯｸUB", 'フォント
                        .Text = values(0), '文字
                        .FontSize = CDbl(Nud_DXFtxtFontSize.Value),
                        .TextHorizontalAlignment = OxyPlot.HorizontalAlignment.Center,
                        .TextVerticalAlignment = OxyPlot.VerticalAlignment.Middle,
                        .StrokeThickness = 0
                    }
                    If values(5) = "#FFFFFF" Or values(5) = "#ffffff" Or values(5) = "#000000" Then
                        txtAnnotation.TextColor = ToOxyColor(dxfColor)
                    Else
                        txtAnnotation.TextColor = ToOxyColor(ColorTranslator.FromHtml(values(5)))
                    End If
                    If Rbt_Nup.Checked Then
                        txtAnnotation.TextPosition = New DataPoint(CDbl(values(1)), CDbl(values(2)))
                        ' The file's angle is negated before it is given to OxyPlot's
                        ' TextRotation, so the label turns in the opposite sense to the raw value.
                        txtAnnotation.TextRotation = -CDbl(values(3))
                    Else
                        Dim diffY_1 As Double = (CDbl(values(1)) - CDbl(Txt_LocalY.Text))
                        Dim diffX_1 As Double = (CDbl(values(2)) - CDbl(Txt_LocalX.Text))
                        Dim rotatedX_1 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_1 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_1
                        Dim rotatedY_1 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_1 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_1
                        txtAnnotation.TextPosition = New DataPoint(rotatedX_1, rotatedY_1)
                        ' The label turns by the same local angle as its position. Example: a file
                        ' angle of 30 with a local angle of 10 gives TextRotation -40.
                        txtAnnotation.TextRotation = -CDbl(values(3)) - CDbl(Txt_LocalAngle.Text)
                    End If

                    PlotModelName.Annotations.Add(txtAnnotation)
                End While
            End Using
        End If

    End Sub
    ''' <summary>
    ''' Draws the grid row's line as an OxyPlot LineAnnotation through its two points. A
    ''' near-vertical line becomes a vertical annotation, and any other line becomes slope-intercept
    ''' form.
    ''' </summary>
    Private Sub Hosen(PlotModelName As PlotModel, dxfColor As Color)

        Dim X_N, Y_N, X_L, Y_L, slope, intercept As Double
        Dim cellValue As Double
        ' Lbl_idx must hold an integer that indexes an existing row of Dgv_Hosen.
        Dim idx As Integer = CInt(Lbl_idx.Text)
        Dim X1, Y1, X2, Y2 As Double
        For colNo As Integer = 1 To 4
            ' Nothing is drawn unless cells 1 to 4, both points, of the row parse as numbers.
            If Not Double.TryParse(Dgv_Hosen.Rows(idx).Cells(colNo).Value, cellValue) Then
                Exit Sub
            End If
        Next

        ' The cell values are converted to Double implicitly. This cannot fail here, because the
        ' loop above has already checked that each parses.
        X1 = Dgv_Hosen.Rows(idx).Cells("X1").Value
        Y1 = Dgv_Hosen.Rows(idx).Cells("Y1").Value
        X2 = Dgv_Hosen.Rows(idx).Cells("X2").Value
        Y2 = Dgv_Hosen.Rows(idx).Cells("Y2").Value

        If Rbt_Nup.Checked Then
            Y_N = Y1
            X_N = X1
            Y_L = Y2
            X_L = X2
        Else
            Dim diffY_1 As Double = (Y1 - CDbl(Txt_LocalY.Text))
            Dim diffX_1 As Double = (X1 - CDbl(Txt_LocalX.Text))
            Dim rotatedX_1 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_1 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_1
            Dim rotatedY_1 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_1 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_1
            ' The rotated horizontal value goes into the Y_ variables, matching the Nup branch,
            ' where Y holds the horizontal coordinate.
            Y_N = rotatedX_1
            X_N = rotatedY_1
            Dim diffY_2 As Double = (Y2 - CDbl(Txt_LocalY.Text))
            Dim diffX_2 As Double = (X2 - CDbl(Txt_LocalX.Text))
            Dim rotatedX_2 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_2 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_2
            Dim rotatedY_2 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_2 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_2
            Y_L = rotatedX_2
            X_L = rotatedY_2
        End If
        ' The slope is the change in vertical over the change in horizontal, rounded to five
        ' places, and the intercept is taken at horizontal zero. Example: N=(0,0), L=(1,2) gives
        ' slope 2 and intercept 0.
        slope = Math.Round((X_L - X_N) / (Y_L - Y_N), 5)
        intercept = Math.Round(X_N - (slope * Y_N), 5)

        ' If both points share a horizontal coordinate, the division yields infinity, which passes
        ' this test. Any steeper line than 1000 is drawn as a vertical line at the start point's
        ' horizontal coordinate.
        If Math.Abs(slope) > 1000 Then
            Dim hosenLine As New LineAnnotation() With
                     {
                        .Type = LineAnnotationType.Vertical,
                        .X = Y_N
                     }
            ' The cells 線太さ, 色 and 法線名 supply the thickness, the HTML color and the label. The
            ' color cell must be text that ColorTranslator.FromHtml accepts.
            hosenLine.StrokeThickness = Dgv_Hosen.Rows(idx).Cells("線太さ").Value
            hosenLine.Color = ToOxyColor(ColorTranslator.FromHtml(Dgv_Hosen.Rows(idx).Cells("色").Value))
            hosenLine.Text = Dgv_Hosen.Rows(idx).Cells("法線名").Value
            hosenLine.TextColor = ToOxyColor(dxfColor)
            hosenLine.Font = "HG創英角ｺﾞｼｯｸUB" 'フォント
            hosenLine.FontSize = CDbl(Nud_HikiTxtSize.Value)
            hosenLine.TextPadding = 8
            hosenLine.TextVerticalAlignment = OxyPlot.VerticalAlignment.Bottom
            hosenLine.TextHorizontalAlignment = OxyPlot.HorizontalAlignment.Right
            hosenLine.TextLinePosition = 0.92  ' ラインの92%位置にテキストを配置
            PlotModelName.Annotations.Add(hosenLine)
        Else
            ' 法線を引く
            Dim hosenLine As New LineAnnotation() With
            {
                .Type = LineAnnotationType.LinearEquation,
                .Slope = slope,          '傾き
                .Intercept = intercept  '切片
            }
            hosenLine.StrokeThickness = Dgv_Hosen.Rows(idx).Cells("線太さ").Value
            hosenLine.Color = ToOxyColor(ColorTranslator.FromHtml(Dgv_Hosen.Rows(idx).Cells("色").Value))
            hosenLine.Text = Dgv_Hosen.Rows(idx).Cells("法線名").Value
            hosenLine.TextColor = ToOxyColor(dxfColor)
            hosenLine.Font = "HG創英角ｺﾞｼｯｸUB" 'フォント
            hosenLine.FontSize = CDbl(Nud_HikiTxtSize.Value)
            hosenLine.TextPadding = 8
            hosenLine.TextLinePosition = 0.92  ' ラインの92%位置にテキストを配置
            ' A rising line puts its label on the upper side, and a falling or flat line puts it
            ' below.
            If slope > 0 Then
                hosenLine.TextHorizontalAlignment = OxyPlot.HorizontalAlignment.Right
                hosenLine.TextVerticalAlignment = OxyPlot.VerticalAlignment.Top
            Else
                hosenLine.TextHorizontalAlignment = OxyPlot.HorizontalAlignment.Right
                hosenLine.TextVerticalAlignment = OxyPlot.VerticalAlignment.Bottom
            End If
            PlotModelName.Annotations.Add(hosenLine)
        End If

    End Sub

    ''' <summary>
    ''' Computes perpendicular distances from up to four named polygon points to the grid row's
    ''' line. It fills the checked slots and refills AlarmDistance with their values.
    ''' </summary>
    Private Sub Alarm()
        Dim pointDict As New Dictionary(Of String, PointF)
        ' Points go in sorted by name. The first point of a duplicated name is kept and the
        ' rest are dropped.
        For Each mp In polygon1List.OrderBy(Function(i) i.name)
            Dim ptName = mp.name
            Dim x As Single = CSng(mp.X1)
            Dim y As Single = CSng(mp.Y1)
            Dim pt As New PointF(x, y) ' XとZもしくはY?
            If Not pointDict.ContainsKey(ptName) Then pointDict.Add(ptName, pt)
        Next

        Dim idx As Integer = CInt(Lbl_idx.Text)
        Dim X1, Y1, X2, Y2 As Double
        Dim X_N, Y_N, X_L, Y_L As Double
        Dim cellValue As Double
        ' Five numeric cells are required here, one more than Hosen checks, so a row that Hosen
        ' draws can still produce no alarm.
        For colNo As Integer = 1 To 5
            If Not Double.TryParse(Dgv_Hosen.Rows(idx).Cells(colNo).Value, cellValue) Then
                Exit Sub
            End If
        Next
        X1 = Dgv_Hosen.Rows(idx).Cells("X1").Value
        Y1 = Dgv_Hosen.Rows(idx).Cells("Y1").Value
        X2 = Dgv_Hosen.Rows(idx).Cells("X2").Value
        Y2 = Dgv_Hosen.Rows(idx).Cells("Y2").Value

        ' In Nup mode the crossed assignments mean startPoint ends as (X1, Y1), the same order
        ' that the polygon points use.
        If Rbt_Nup.Checked Then
            Y_N = X1
            X_N = Y1
            Y_L = X2
            X_L = Y2
        ElseIf Rbt_Local.Checked Then
            Dim diffY_1 As Double = (Y1 - CDbl(Txt_LocalY.Text))
            Dim diffX_1 As Double = (X1 - CDbl(Txt_LocalX.Text))
            Dim rotatedX_1 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_1 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_1
            Dim rotatedY_1 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_1 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_1
            Y_N = rotatedX_1
            X_N = rotatedY_1
            Dim diffY_2 As Double = (Y2 - CDbl(Txt_LocalY.Text))
            Dim diffX_2 As Double = (X2 - CDbl(Txt_LocalX.Text))
            Dim rotatedX_2 As Double = Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_2 - Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_2
            Dim rotatedY_2 As Double = Math.Sin(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffY_2 + Math.Cos(CDbl(Txt_LocalAngle.Text) * Math.PI / 180) * diffX_2
            Y_L = rotatedX_2
            X_L = rotatedY_2
        End If


        ' PointF holds Single values, so the line's coordinates lose precision beyond about seven
        ' significant digits.
        Dim startPoint As PointF = New PointF(Y_N, X_N)
        Dim endPoint As PointF = New PointF(Y_L, X_L)
        ' Clearing first means AlarmDistance holds only this run's values.
        AlarmDistance.Clear()
        ' Slots 1 to 4 take the first four keys; with fewer distinct names only that many slots
        ' are filled.
        For j As Integer = 0 To Math.Min(3, pointDict.Count - 1)
            Dim k = pointDict.Keys.ElementAt(j)
            Dim Alarm_Distance = GetPerpendicularDistanceToLineFromPoint(pointDict(k), startPoint, endPoint)
            Select Case j
                Case 0
                    ' A slot is updated only when its checkbox is checked. AlarmDistance therefore
                    ' holds the checked slots in slot order, and an index in it need not match a
                    ' slot number.
                    If Chk_Distance1.Checked = True Then
                        Chk_Distance1.Text = k
                        Txt_Distance1.Text = Alarm_Distance.ToString("F3")
                        AlarmDistance.Add(Alarm_Distance)
                    End If
                Case 1
                    If Chk_Distance2.Checked = True Then
                        Chk_Distance2.Text = k
                        Txt_Distance2.Text = Alarm_Distance.ToString("F3")
                        AlarmDistance.Add(Alarm_Distance)
                    End If
                Case 2
                    If Chk_Distance3.Checked = True Then
                        Chk_Distance3.Text = k
                        Txt_Distance3.Text = Alarm_Distance.ToString("F3")
                        AlarmDistance.Add(Alarm_Distance)
                    End If
                Case 3
                    If Chk_Distance4.Checked = True Then
                        Chk_Distance4.Text = k
                        Txt_Distance4.Text = Alarm_Distance.ToString("F3")
                        AlarmDistance.Add(Alarm_Distance)
                    End If
            End Select
        Next

        ' Beeps whenever the row passes the numeric check, even if no slot was filled.
        Beep()
    End Sub

    ''' <summary>
    ''' Maps a single circled digit from U+2460 (①) to U+2473 (⑳) onto 1 to 20. Example: "③", code
    ''' 9314, gives 9314-9312+1 = 3. Any other string, including longer ones and the empty string,
    ''' gives 99.
    ''' </summary>
    Private Function ConvertMaruToNumber(ByVal maru As String) As Integer
        ' "①"が1文字の場合
        If maru.Length = 1 AndAlso AscW(maru(0)) >= 9312 AndAlso AscW(maru(0)) <= 9331 Then
            Dim base As Integer = 9312
            Return AscW(maru(0)) - base + 1
        End If

        ' それ以外の場合は範囲外として、99を返す。
        Return 99
    End Function

    ' 2点を通過する直線に対して任意点から下ろした垂線の長さを求める関数
    Public Shared Function GetPerpendicularDistanceToLineFromPoint(ByVal point As PointF, ByVal pointA As PointF, ByVal pointB As PointF) As Double
        ' Finds the foot of the perpendicular on line AB written as m*x - y + c = 0. Here m is the
        ' slope of AB and yCoefficient = -1 is the y coefficient. Example:
        ' A=(0,0), B=(2,2) and point (2,0) give foot (1,1) and distance 1.414. If A and B share an
        ' X, the slope is infinite, so the distance is the difference in X.
        If pointB.X = pointA.X Then Return Math.Abs(point.X - pointA.X)
        ' The vertical case has already returned, so this division never has a zero denominator.
        Dim slopeAB As Double = (pointB.Y - pointA.Y) / (pointB.X - pointA.X) ' 直線ABの傾き
        Dim yCoefficient As Double = -1
        Dim interceptAB As Double = pointA.Y - slopeAB * pointA.X ' 直線ABの切片

        ' 垂線の足の座標を計算
        Dim perpendicularX As Double = (yCoefficient * (yCoefficient * point.X - slopeAB * point.Y) - slopeAB * interceptAB) / (slopeAB ^ 2 + yCoefficient ^ 2)
        ' The denominator is slope² + 1, so it is at least 1 and never zero.
        Dim perpendicularY As Double = (slopeAB * (-yCoefficient * point.X + slopeAB * point.Y) - yCoefficient * interceptAB) / (slopeAB ^ 2 + yCoefficient ^ 2)

        ' The foot is narrowed to PointF Single values before the distance is taken, so the result
        ' is never negative.
        Return DistanceBetweenPoints(point, New PointF(perpendicularX, perpendicularY)) ' 垂線の足までの距離を返す
    End Function

    ''' <summary>
    ''' Returns the Euclidean distance. Example: (0,0) and (3,4) give 5.
    ''' </summary>
    Public Shared Function DistanceBetweenPoints(ByVal point1 As PointF, ByVal point2 As PointF) As Double
        Dim deltaX As Double = point1.X - point2.X
        Dim deltaY As Double = point1.Y - point2.Y
        Return Math.Sqrt(deltaX ^ 2 + deltaY ^ 2)
    End Function


    ' 寸法テキストボックス 距離1
    Private Sub Txt_Distance1_TextChanged(sender As Object, e As EventArgs) Handles Txt_Distance1.TextChanged
        ' Coloring happens only while OpenLoad_flag is 1 and the text parses. A value strictly
        ' above the limit turns pink, and one equal to or below it turns green. Example: a limit
        ' of 0.050 with 0.051 gives pink. Txt_Kikakuchi must hold a number, or CDbl throws.
        Dim value As Double
        If OpenLoad_flag = 1 AndAlso Double.TryParse(Txt_Distance1.Text, value) Then
            If value > CDbl(Txt_Kikakuchi.Text) Then
                Txt_Distance1.BackColor = Color.LightPink
            Else
                Txt_Distance1.BackColor = Color.LightGreen
            End If
        End If
    End Sub

    ' 寸法テキストボックス 距離2
    Private Sub Txt_Distance2_TextChanged(sender As Object, e As EventArgs) Handles Txt_Distance2.TextChanged
        ' Applies the same limit check as the first distance box to the second slot's text.
        Dim value As Double
        If OpenLoad_flag = 1 AndAlso Double.TryParse(Txt_Distance2.Text, value) Then
            If value > CDbl(Txt_Kikakuchi.Text) Then
                Txt_Distance2.BackColor = Color.LightPink
            Else
                Txt_Distance2.BackColor = Color.LightGreen
            End If
        End If
    End Sub

End Class
End Namespace
