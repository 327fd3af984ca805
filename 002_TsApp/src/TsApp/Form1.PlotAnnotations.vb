' Draws survey target outlines, labelled corner arrows, grid points and DXF shapes onto OxyPlot
' models from grid rows, text boxes and text files. MonitorPlotTargetSeries rebuilds the model's
' series from Dgv_Target and fills the shared polygon1List with corner names and positions, then
' replaces only the arrow annotations from that list and may call Alarm. Annotation clears every
' annotation and rebuilds points, DXF shapes and Hosen, so it also removes those arrows until
' MonitorPlotTargetSeries runs again. Rbt_Nup chooses between two coordinate modes, and each
' drawing method branches on it.
Imports OxyPlot
Imports OxyPlot.Annotations
Imports OxyPlot.Series

Namespace TsApp
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces all series with one two-point LineSeries per connected target row. Each point is
    ''' shifted by Txt_Target1X/Y, rotated by Direction degrees and placed relative to the survey
    ''' position (SurveyX, SurveyY). The arrow labels are then rebuilt.
    ''' </summary>
    Sub MonitorPlotTargetSeries(PlotModelName As PlotModel, SurveyX As Double, SurveyY As Double, Direction As Double)
        Dim targetColor As System.Drawing.Color = Pic_BackColor.BackColor
        Dim textColor As System.Drawing.Color = ChooseTextColor(targetColor.R, targetColor.G, targetColor.B)
        PlotModelName.Series.Clear()
        ' polygon1List is shared with the arrow loop below, and clearing it here keeps labels from
        ' an earlier call from being drawn again.
        polygon1List.Clear() '角の名前の配列クリア

        ' Each connected row draws a segment to the next row (Ir + 1), so the loop stops one
        ' short. The last row is read only as an endpoint and never starts a segment itself, and a
        ' next row without numbers, such as an empty one, ends no segment.
        For Ir As Integer = 0 To Dgv_Target.RowCount - 2
            If Dgv_Target.Rows(Ir).Cells("次点と結線").Value = True AndAlso IsNumeric(Dgv_Target.Rows(Ir + 1).Cells("X").Value) AndAlso IsNumeric(Dgv_Target.Rows(Ir + 1).Cells("Y").Value) Then
                ' Each segment gets its own series, so every row can carry its own HTML colour (色)
                ' and line thickness (線太さ).
                Dim lineseries1 As LineSeries = New LineSeries With {.Color = ToOxyColor(ColorTranslator.FromHtml(Dgv_Target.Rows(Ir).Cells("色").Value.ToString)), .StrokeThickness = Dgv_Target.Rows(Ir).Cells("線太さ").Value, .LineStyle = LineStyle.Solid}
                If Rbt_Nup.Checked = True Then
                    '座標回転 (X, Y, Z) -> (X * cosθ - Y * sinθ, X * sinθ + Y * cosθ) 
                    Dim ax1 As Double = Dgv_Target.Rows(Ir).Cells("Y").Value - Txt_Target1Y.Text
                    ' Cell values minus text-box text are converted at run time, and text that
                    ' isn't a number raises an exception. Example: Direction 0, row X=10, Y=5 and
                    ' origin 0,0 give ax1=5, by1=10, x1rotate=5 and y1rotate=10, so the point is
                    ' (SurveyX+5, SurveyY+10).
                    Dim by1 As Double = Dgv_Target.Rows(Ir).Cells("X").Value - Txt_Target1X.Text
                    Dim x1rotate = Math.Cos(Direction * Math.PI / 180) * ax1 - Math.Sin(Direction * Math.PI / 180) * by1
                    Dim y1rotate = Math.Sin(Direction * Math.PI / 180) * ax1 + Math.Cos(Direction * Math.PI / 180) * by1

                    Dim ax2 As Double = Dgv_Target.Rows(Ir + 1).Cells("Y").Value - Txt_Target1Y.Text
                    Dim by2 As Double = Dgv_Target.Rows(Ir + 1).Cells("X").Value - Txt_Target1X.Text
                    Dim x2rotate = Math.Cos(Direction * Math.PI / 180) * ax2 - Math.Sin(Direction * Math.PI / 180) * by2
                    Dim y2rotate = Math.Sin(Direction * Math.PI / 180) * ax2 + Math.Cos(Direction * Math.PI / 180) * by2

                    lineseries1.Points.Add(New DataPoint(SurveyX + x1rotate, SurveyY + y1rotate))

                    Dim Name As String = Dgv_Target.Rows(Ir).Cells("角の名前").Value.ToString
                    ' The tuple stores the SurveyY-based value first, and in this mode the arrow
                    ' loop builds EndPoint(Y, X), so the arrow tip lands on this segment's start
                    ' point. Only a segment's start row is labelled, so a row that only ends a
                    ' segment gets no arrow.
                    Dim X As Double = SurveyY + y1rotate
                    Dim Y As Double = SurveyX + x1rotate
                    If Not Name = "" Then
                        polygon1List.Add((Name, X, Y))
                    End If

                    lineseries1.Points.Add(New DataPoint(SurveyX + x2rotate, SurveyY + y2rotate))
                Else
                    '座標回転 (X, Y, Z) -> (X * cosθ - Y * sinθ, X * sinθ + Y * cosθ) 
                    Dim ax1 As Double = Dgv_Target.Rows(Ir).Cells("Y").Value - Txt_Target1Y.Text
                    ' Rotates by Direction + 90 with by1 and ax1 in swapped roles, and the point
                    ' puts the Y result on the horizontal axis. Example: Direction 0, ax1=5 and
                    ' by1=10 give x1rotate≈-5 and y1rotate=10, so the point is (SurveyY+10,
                    ' SurveyX-5).
                    Dim by1 As Double = Dgv_Target.Rows(Ir).Cells("X").Value - Txt_Target1X.Text
                    Dim x1rotate = Math.Cos((Direction + 90) * Math.PI / 180) * by1 - Math.Sin((Direction + 90) * Math.PI / 180) * ax1
                    Dim y1rotate = Math.Sin((Direction + 90) * Math.PI / 180) * by1 + Math.Cos((Direction + 90) * Math.PI / 180) * ax1

                    Dim ax2 As Double = Dgv_Target.Rows(Ir + 1).Cells("Y").Value - Txt_Target1Y.Text
                    Dim by2 As Double = Dgv_Target.Rows(Ir + 1).Cells("X").Value - Txt_Target1X.Text
                    Dim x2rotate = Math.Cos((Direction + 90) * Math.PI / 180) * by2 - Math.Sin((Direction + 90) * Math.PI / 180) * ax2
                    Dim y2rotate = Math.Sin((Direction + 90) * Math.PI / 180) * by2 + Math.Cos((Direction + 90) * Math.PI / 180) * ax2

                    lineseries1.Points.Add(New DataPoint(SurveyY + y1rotate, SurveyX + x1rotate))

                    Dim Name As String = Dgv_Target.Rows(Ir).Cells("角の名前").Value.ToString
                    ' The tuple order matches the north-up branch, but here the arrow loop uses
                    ' EndPoint(X, Y), which again equals this segment's start point.
                    Dim X As Double = SurveyY + y1rotate
                    Dim Y As Double = SurveyX + x1rotate
                    If Not Name = "" Then
                        polygon1List.Add((Name, X, Y))
                    End If

                    lineseries1.Points.Add(New DataPoint(SurveyY + y2rotate, SurveyX + x2rotate))
                End If
                PlotModelName.Series.Add(lineseries1)
                PlotModelName.InvalidatePlot(True) '描画
            End If
        Next
        ' Only arrow annotations are removed, so point and DXF annotations added by Annotation
        ' stay, and the arrows are rebuilt below from polygon1List.
        RemoveArrowAnnotations(PlotModelName)

        For Each polygon1 In polygon1List
            Dim Name As String = polygon1.Item1.ToString
            Dim X As Double = polygon1.Item2
            Dim Y As Double = polygon1.Item3
            ' AnnotationsにArrowAnnotationを追加
            Dim arrowAnnotation = New ArrowAnnotation With {.Color = ToOxyColor(textColor), .StrokeThickness = 1}
            arrowAnnotation.Text = Name
            arrowAnnotation.TextColor = ToOxyColor(textColor)
            arrowAnnotation.Font = "HG創英角ｺﾞｼｯｸUB"
            '矢印の先
            arrowAnnotation.HeadLength = 2.0
            arrowAnnotation.HeadWidth = 2.0
            arrowAnnotation.Veeness = 1
            arrowAnnotation.FontSize = Convert.ToDouble(Nud_HikiTxtSize.Value)
            '矢印線
            If Rbt_Nup.Checked Then
                arrowAnnotation.EndPoint = New DataPoint(Y, X)
                ' The angle in degrees is the local angle plus the chosen leader angle plus 90,
                ' turned into radians by /360·2π. Val yields 0 for combo text that isn't a number,
                ' while CDbl throws on a non-numeric local angle. With both angles at 0 the vector
                ' is (0, 25), a length of 25 screen units at any zoom.
                Dim directionRadians As Double = (CDbl(Txt_LocalAngle.Text) + Val(Cmb_HikiAngle.Text) + 90) / 360 * Math.PI * 2 '矢印の角度
                arrowAnnotation.ArrowDirection = New ScreenVector(Math.Cos(directionRadians), Math.Sin(directionRadians)) * 25 '矢印の長さ
            Else
                arrowAnnotation.EndPoint = New DataPoint(X, Y)
                ' Without north-up the local angle is left out, so only the leader angle plus 90
                ' sets the direction.
                Dim directionRadians As Double = (Val(Cmb_HikiAngle.Text) + 90) / 360 * Math.PI * 2 '矢印の角度
                arrowAnnotation.ArrowDirection = New ScreenVector(Math.Cos(directionRadians), Math.Sin(directionRadians)) * 25 '矢印の長さ
            End If

            If Not polygon1.Item1 = "" Then
                PlotModelName.Annotations.Add(arrowAnnotation)
            End If
        Next

        ' Alarm runs only after the series and arrows have been rebuilt.
        If Chk_Kanshi.Checked Then
            Alarm() '監視
        End If

    End Sub
    ''' <summary>
    ''' Arrows go into a separate list first, so the model's annotation collection isn't changed
    ''' while it is being enumerated. Annotations of other types are left in place.
    ''' </summary>
    Private Sub RemoveArrowAnnotations(PlotModelName As PlotModel)
        Dim annotationsToRemove As New List(Of ArrowAnnotation)

        ' すべてのアノテーションを確認
        For Each plotAnnotation As OxyPlot.Annotations.Annotation In PlotModelName.Annotations
            ' ArrowAnnotation の場合、削除対象リストに追加
            If TypeOf plotAnnotation Is ArrowAnnotation Then
                annotationsToRemove.Add(CType(plotAnnotation, ArrowAnnotation))
            End If
        Next

        ' アノテーションを削除
        For Each arrowAnnotation In annotationsToRemove
            PlotModelName.Annotations.Remove(arrowAnnotation)
        Next

        ' プロットを再描画
        PlotModelName.InvalidatePlot(True)
    End Sub
    ''' <summary>
    ''' Clear() removes the corner arrows too. Points, then DXF shapes and texts, then Hosen are
    ''' added in that order. InvalidatePlot(False) redraws without asking series to update their
    ''' data, since only annotations changed.
    ''' </summary>
    Private Sub Annotation(PlotModelName As PlotModel)
        Dim targetColor As System.Drawing.Color = Pic_BackColor.BackColor
        Dim textColor As System.Drawing.Color = ChooseTextColor(targetColor.R, targetColor.G, targetColor.B)

        PlotModelName.Annotations.Clear()

        ' **ポイント表示（色付き点）**
        If Dgv_Point.RowCount <> 0 Then
            ProcessPointAnnotations(PlotModelName, textColor)
        End If

        ' **DXF 図形表示**
        If Chk_DXF.Checked Then
            ProcessDXFAnnotations(PlotModelName, textColor)
        End If

        ' **プロット更新**
        Hosen(PlotModelName, textColor)
        PlotModelName.InvalidatePlot(False)
    End Sub
    Private Sub ProcessPointAnnotations(PlotModelName As PlotModel, dxfColor As System.Drawing.Color)
        For i As Integer = 0 To Dgv_Point.RowCount - 1
            ' Column 0 works as a show/hide checkbox, so only checked rows are drawn. The dxfColor
            ' argument serves as the label text colour.
            If Dgv_Point.Item(0, i).Value = True Then
                Dim pointAnnotation As PointAnnotation = CreatePointAnnotation(Dgv_Point, i, dxfColor)
                PlotModelName.Annotations.Add(pointAnnotation)
            End If
        Next
    End Sub
    ' **ポイントアノテーション作成**
    Private Function CreatePointAnnotation(DGV As DataGridView, index As Integer, dxfColor As System.Drawing.Color) As PointAnnotation
        ' Grid columns used: 1 label, 2 and 3 coordinates, 4 marker symbol, 5 HTML colour for fill
        ' and outline, 6 marker size.
        Dim pointAnnotation As New PointAnnotation With {
            .Fill = ToOxyColor(ColorTranslator.FromHtml(DGV.Item(5, index).Value)),
            .Stroke = ToOxyColor(ColorTranslator.FromHtml(DGV.Item(5, index).Value)),
            .StrokeThickness = 1,
            .Font = "HG創英角ｺﾞｼｯｸUB",
            .Size = DGV.Item(6, index).Value,
            .Text = DGV.Item(1, index).Value,
            .TextColor = ToOxyColor(dxfColor)
        }

        ' 座標設定
        If Rbt_Nup.Checked Then
            ' In north-up mode column 3 becomes the horizontal value and column 2 the vertical
            ' one, with no shift or rotation.
            pointAnnotation.X = DGV.Item(3, index).Value
            pointAnnotation.Y = DGV.Item(2, index).Value
        Else
            ' Otherwise the point is shifted by Txt_LocalY/X and rotated by Txt_LocalAngle
            ' degrees. Example: angle 90, column 3 minus LocalY = 1 and column 2 minus LocalX = 0
            ' give x≈0 and y=1.
            Dim ax1 As Double = DGV.Item(3, index).Value - Txt_LocalY.Text
            Dim by1 As Double = DGV.Item(2, index).Value - Txt_LocalX.Text
            Dim x1rotate = Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * ax1 - Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * by1
            Dim y1rotate = Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * ax1 + Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * by1
            pointAnnotation.X = x1rotate
            pointAnnotation.Y = y1rotate
        End If

        ' ポイントタイプ設定
        Select Case DGV.Item(4, index).Value
            Case "●" : pointAnnotation.Shape = MarkerType.Circle
            Case "■" : pointAnnotation.Shape = MarkerType.Square
            Case "▲" : pointAnnotation.Shape = MarkerType.Triangle
            Case "◆" : pointAnnotation.Shape = MarkerType.Diamond
            Case "×" : pointAnnotation.Shape = MarkerType.Cross
            Case "＋" : pointAnnotation.Shape = MarkerType.Plus
            Case "＊" : pointAnnotation.Shape = MarkerType.Star
            ' Any symbol not listed above falls back to a circle.
            Case Else : pointAnnotation.Shape = MarkerType.Circle
        End Select

        Return pointAnnotation
    End Function
    ' **DXF 図形表示処理**
    Private Sub ProcessDXFAnnotations(PlotModelName As PlotModel, dxfColor As System.Drawing.Color)
        ' Each name maps to a comma-separated text file under StartupPath\DXF, and a missing file
        ' is skipped. LINE and POLYLINE rows share one format, and both become two-point
        ' polylines.
        Dim fileTypes As String() = {"LINE", "POLYLINE", "CIRCLE", "ARC"}

        For Each Line_POLYLINE_Circle_ARC In fileTypes
            Dim filePath As String = System.Windows.Forms.Application.StartupPath & "\DXF\" & Line_POLYLINE_Circle_ARC & ".txt"

            If System.IO.File.Exists(filePath) Then
                ' Code page 932 is only available on .NET Core and later after
                ' CodePagesEncodingProvider is registered, and the files are read in that
                ' encoding.
                System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
                Dim encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)

                Using sr As New System.IO.StreamReader(filePath, encoding)
                    While Not sr.EndOfStream
                        ' Each line yields one annotation. A line with too few fields makes the
                        ' creator functions index past the array and throw, and a Nothing result
                        ' is skipped.
                        Dim values() As String = sr.ReadLine().Split(","c)
                        Dim dxfAnnotation As OxyPlot.Annotations.Annotation = Nothing

                        Select Case Line_POLYLINE_Circle_ARC
                            Case "LINE", "POLYLINE"
                                dxfAnnotation = CreatePolylineAnnotation(values, dxfColor)
                            Case "CIRCLE"
                                dxfAnnotation = CreateCircleAnnotation(values, dxfColor)
                            Case "ARC"
                                dxfAnnotation = CreateArcAnnotation(values, dxfColor)
                        End Select

                        If dxfAnnotation IsNot Nothing Then
                            PlotModelName.Annotations.Add(dxfAnnotation)
                        End If
                    End While
                End Using
            End If
        Next

        ' DXF text is added after all shapes, and only when its own checkbox is on as well as
        ' Chk_DXF.
        If Chk_DXFText.Checked Then
            ProcessDXFTextAnnotations(PlotModelName, dxfColor)
        End If
    End Sub
    ' **ポリライン作成**
    Private Function CreatePolylineAnnotation(values() As String, dxfColor As System.Drawing.Color) As OxyPlot.Annotations.Annotation
        ' Expected fields are x1, y1, x2, y2 and an HTML colour.
        Dim polyline As New PolylineAnnotation With {
            .StrokeThickness = 1,
            .LineStyle = OxyPlot.LineStyle.Solid
        }

        ' White (all upper- or all lowercase hex) and black are replaced with the background-based
        ' text colour. A mixed-case form such as #FfFfFf isn't matched.
        If values(4) = "#FFFFFF" Or values(4) = "#ffffff" Or values(4) = "#000000" Then
            polyline.Color = ToOxyColor(dxfColor)
        Else
            polyline.Color = ToOxyColor(ColorTranslator.FromHtml(values(4)))
        End If

        If Rbt_Nup.Checked Then
            ' Field 0 is horizontal and field 1 vertical, with the string fields converted to
            ' Double implicitly.
            polyline.Points.Add(New DataPoint(values(0), values(1)))
            polyline.Points.Add(New DataPoint(values(2), values(3)))
        Else
            ' Uses the same shift and rotation as point annotations: field 0 is offset by
            ' Txt_LocalY and field 1 by Txt_LocalX.
            Dim ax1 = values(0) - Txt_LocalY.Text
            Dim by1 = values(1) - Txt_LocalX.Text
            Dim x1rotate = Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * ax1 - Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * by1
            Dim y1rotate = Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * ax1 + Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * by1
            Dim ax2 = values(2) - Txt_LocalY.Text
            Dim by2 = values(3) - Txt_LocalX.Text
            Dim x2rotate = Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * ax2 - Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * by2
            Dim y2rotate = Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * ax2 + Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * by2
            polyline.Points.Add(New DataPoint(x1rotate, y1rotate))
            polyline.Points.Add(New DataPoint(x2rotate, y2rotate))
        End If

        Return polyline
    End Function
    ' **円作成**
    Private Function CreateCircleAnnotation(values() As String, dxfColor As System.Drawing.Color) As OxyPlot.Annotations.Annotation
        ' Fields are centre x, centre y, radius and HTML colour. Width and height are twice the
        ' radius in data units, and the transparent fill draws only the outline.
        Dim circle As New EllipseAnnotation With {
            .Width = values(2) * 2,
            .Height = values(2) * 2,
            .StrokeThickness = 1,
            .Fill = OxyColors.Transparent
        }

        ' Uses the same white/black substitution as polylines, on field 3.
        If values(3) = "#FFFFFF" Or values(3) = "#ffffff" Or values(3) = "#000000" Then
            circle.Stroke = ToOxyColor(dxfColor)
        Else
            circle.Stroke = ToOxyColor(ColorTranslator.FromHtml(values(3)))
        End If

        If Rbt_Nup.Checked Then
            circle.X = values(0)
            circle.Y = values(1)
        Else
            ' Only the centre is rotated, and because a rotation preserves distances the radius
            ' needs no change.
            Dim ax = values(0) - Txt_LocalY.Text
            Dim by = values(1) - Txt_LocalX.Text
            Dim xrotate = Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * ax - Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * by
            Dim yrotate = Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * ax + Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * by
            circle.X = xrotate
            circle.Y = yrotate
        End If

        Return circle
    End Function
End Class
End Namespace
