' Draws and edits the grid-backed data on the form: target coordinates with next-point links,
' normal lines (法線) and survey points, each loaded from or saved to a CSV under Data, plus the
' background DXF path. Dgv_Target drives the Pv_Target plot: TargetPlot builds the model, then
' TargetSeries and TargetAnnotation rebuild its lines and labels, and both end in Zentai, which
' refits the axes. The normal-line and point grids are loaded by the Show routines, edited in
' place or in an external editor, and saved back, after which Annotation redraws Pv_SettingView
' and Pv_Main. Any redraw needs Pv_Target.Model to exist first.
Imports OxyPlot
Imports OxyPlot.WindowsForms
Imports OxyPlot.Series
Imports OxyPlot.Axes
Imports OxyPlot.Annotations
Imports System.Text
Namespace TsApp
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "角度設定後Pv_Target設定＆変更を更新"
    'データグリッドビュー書式設定
    Private Sub DGV_Target_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles Dgv_Target.CellFormatting
        ' Column 4 holds an HTML colour string. Painting text and background in the same colour
        ' hides the code, so the cell shows only a swatch; empty values keep the default style.
        If e.ColumnIndex = 4 Then
            If e.Value <> "" Then
                e.CellStyle.BackColor = ColorTranslator.FromHtml(e.Value)
                e.CellStyle.ForeColor = ColorTranslator.FromHtml(e.Value)
            End If
        End If
    End Sub

    '次点使用チェックボックス機能
    Private Sub DGV_Target_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Dgv_Target.CellContentClick
        ' Only the checkbox column (0) toggles a next-point link; clicks in other columns are
        ' ignored.
        If e.ColumnIndex = 0 Then
            Dim checkBoxCell As DataGridViewCheckBoxCell = TryCast(Dgv_Target.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewCheckBoxCell)
            Try
                ' A checkbox click stays in edit mode until the cell is left. Committing first
                ' lets TargetSeries read the new value instead of the old one. Mono leaves the cell
                ' in edit mode without marking it dirty.
                If Dgv_Target.IsCurrentCellDirty OrElse Dgv_Target.IsCurrentCellInEditMode Then
                    Dgv_Target.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    TargetSeries(Pv_Target.Model)
                End If
            Catch ex As System.InvalidCastException
                ' The exception comes from TargetSeries reading a next row that has no numbers.
                ' The tick is flipped back so the grid never shows a link that cannot be drawn.
                If MessageBox.Show("次点がありません", "NG", MessageBoxButtons.OK, MessageBoxIcon.Warning) = DialogResult.OK Then
                    checkBoxCell.Value = Not CBool(checkBoxCell.Value)
                    ' Mono keeps the tick as the edited value, which EndEdit would write back.
                    Dgv_Target.CancelEdit()
                    Dgv_Target.EndEdit()
                End If
            End Try
        End If
    End Sub

    '座標/次点 保存
    Private Sub Btn_DgvTargetSave_Click(sender As Object, e As EventArgs) Handles Btn_DgvTargetSave.Click
        ' The grid is written first, then the series and labels are rebuilt from the grid as it
        ' stands.
        CsvFileSave(Dgv_Target, Application.StartupPath & "\Data\Target.csv")
        TargetSeries(Pv_Target.Model)
        TargetAnnotation(Pv_Target.Model)
    End Sub

    ''' <summary>
    ''' Builds a new Pv_Target model and fills it. The model must be assigned before TargetSeries
    ''' runs, because Zentai reads Pv_Target.Model directly rather than the parameter.
    ''' </summary>
    Private Sub TargetPlot()
        Dim bkColor As Color = Pic_BackColor.BackColor
        ' The label and border colour is derived from the background colour so that it stays
        ' readable on light or dark backgrounds.
        Dim CharColor As Color = ChooseTextColor(bkColor.R, bkColor.G, bkColor.B)
        Dim Model As New PlotModel With {
            .Background = ToOxyColor(bkColor),
            .PlotAreaBorderThickness = New OxyThickness(1),
            .PlotAreaBorderColor = ToOxyColor(CharColor)
        }
        Pv_Target.Model = Model
        Pv_Target.Model.PlotType = OxyPlot.PlotType.Cartesian

        '座標/次点系列設定
        TargetSeries(Pv_Target.Model)
        '座標/次点注釈
        TargetAnnotation(Pv_Target.Model)

        'マウスコントロール
        Dim controller = New PlotController()
        Pv_Target.Controller = controller
        ' The left button pans and the middle button resets the view. The right and extra buttons
        ' are unbound, so only pan and reset stay on mouse-down.
        controller.BindMouseDown(OxyMouseButton.Left, PlotCommands.PanAt)
        controller.UnbindMouseDown(OxyMouseButton.Right)
        controller.UnbindMouseDown(OxyMouseButton.XButton1)
        controller.UnbindMouseDown(OxyMouseButton.XButton2)
        'リセットボタン
        controller.BindMouseDown(OxyMouseButton.Middle, PlotCommands.ResetAt)
    End Sub

    ''' <summary>
    ''' For each checked row i, draws one segment from row i to row i+1, using that row's colour
    ''' (column 4) and thickness (column 3). For example, with row 1 checked, the line runs from the
    ''' point in row 1 to the point in row 2. Column 2 gives the horizontal value and column 1 the
    ''' vertical value, the same mapping that Zentai uses for the axes.
    ''' </summary>
    Private Sub TargetSeries(PlotModelName As PlotModel)
        PlotModelName.Series.Clear()  'グラフのプロットをクリア

        ' RowCount - 2 leaves out the last grid row, which has no next point. A checked row whose
        ' next row has no numbers throws InvalidCastException, which the checkbox handler takes
        ' as "no next point" to undo the tick.
        For i = 0 To Dgv_Target.RowCount - 2
            ' Cell values are converted implicitly, so column 0 must hold a Boolean and columns 1
            ' to 3 must hold numbers for a checked row and the row after it.
            If Dgv_Target.Rows(i).Cells(0).Value = True Then
                Dim series = New LineSeries() With {
                    .Color = (ToOxyColor(ColorTranslator.FromHtml(Dgv_Target.Rows(i).Cells(4).Value.ToString))),
                    .StrokeThickness = Dgv_Target.Rows(i).Cells(3).Value,
                    .LineStyle = LineStyle.Solid
                }
                series.Points.Add(New DataPoint(Dgv_Target.Rows(i).Cells(2).Value, Dgv_Target.Rows(i).Cells(1).Value))
                series.Points.Add(New DataPoint(Dgv_Target.Rows(i + 1).Cells(2).Value, Dgv_Target.Rows(i + 1).Cells(1).Value))
                PlotModelName.Series.Add(series)
                PlotModelName.InvalidatePlot(True)
            End If
        Next
        ' The axes are refitted after every rebuild, so the view always spans all grid points.
        Zentai()
    End Sub

    ''' <summary>
    ''' Rebuilds every label on the target plot: the current Target[1] point, an optional Target[2]
    ''' point, and a short arrow for each row that has a corner name. Arrow annotations are removed
    ''' separately, in addition to the general Clear.
    ''' </summary>
    Private Sub TargetAnnotation(PlotModelName As PlotModel)
        PlotModelName.Annotations.Clear()  '注釈をクリア
        RemoveArrowAnnotations(PlotModelName)

        '座標/次点 点注釈設定
        Dim CharColor As Color
        Dim bkColor As Color = Pic_BackColor.BackColor
        CharColor = ChooseTextColor(bkColor.R, bkColor.G, bkColor.B)

        '座標/次点現在のTarget座標
        Dim TargetPointAnnotation1 As PointAnnotation = New PointAnnotation() With {
            .Fill = OxyColors.Red,
            .StrokeThickness = 1,
            .Size = 4,
            .Text = "Target[1]",
            .TextColor = ToOxyColor(CharColor),
            .Font = "HG創英角ｺﾞｼｯｸUB",
            .Shape = MarkerType.Circle,
            .Y = Txt_Target1X.Text,
            .X = Txt_Target1Y.Text
        }

        PlotModelName.Annotations.Add(TargetPointAnnotation1)
        PlotModelName.InvalidatePlot(False)
        ' The second point is shown only when the next-point radio button is selected.
        If Rbt_Target2.Checked = True Then
            '座標/次点現在の次点座標
            Dim TargetPointAnnotation2 As PointAnnotation = New PointAnnotation() With {
                .Fill = OxyColors.SkyBlue,
                .StrokeThickness = 1,
                .Size = 4,
                .Text = "Target[2]",
                .TextColor = ToOxyColor(CharColor),
                .Font = "HG創英角ｺﾞｼｯｸUB",
                .Shape = MarkerType.Circle,
                .Y = Txt_Target2X.Text,
                .X = Txt_Target2Y.Text
            }

            PlotModelName.Annotations.Add(TargetPointAnnotation2)
            PlotModelName.InvalidatePlot(False)
        End If

        '角の名前を座標/次点CSVを参照し表示
        For i = 0 To Dgv_Target.RowCount - 2
            ' Rows with an empty corner name get no arrow.
            If Not (Dgv_Target.Rows(i).Cells("角の名前").Value.ToString = "") Then
                Dim TargetName As ArrowAnnotation = New ArrowAnnotation With {
                    .EndPoint = New DataPoint(Dgv_Target.Rows(i).Cells(2).Value, Dgv_Target.Rows(i).Cells(1).Value),
                    .StartPoint = New DataPoint(Dgv_Target.Rows(i).Cells(2).Value + 0.1, Dgv_Target.Rows(i).Cells(1).Value + 0.1),
                    .Color = (ToOxyColor(CharColor)),
                    .StrokeThickness = 1,
                    .Text = Dgv_Target.Rows(i).Cells("角の名前").Value,
                    .TextColor = ToOxyColor(CharColor),
                    .Font = "HG創英角ｺﾞｼｯｸUB",
                    .HeadLength = 2,
                    .HeadWidth = 2,
                    .Veeness = 1
                }
                PlotModelName.Annotations.Add(TargetName)
                PlotModelName.InvalidatePlot(True)
            End If
        Next
        Zentai()
    End Sub

    ''' <summary>
    ''' Fits the two target-plot axes to the grid's data. Each axis runs from 2 below the smallest
    ''' value to 2 above the largest. For example, Y values 10 and 15 give a bottom axis from 8 to
    ''' 17. With no parsable values, DefaultIfEmpty supplies 0, so the range becomes -2 to 2.
    ''' </summary>
    Private Sub Zentai()
        ' データを集める
        Dim X As Double
        Dim Y As Double
        Dim XVal As New List(Of Double)
        Dim YVal As New List(Of Double)
        For Each row As DataGridViewRow In Dgv_Target.Rows
            ' TryParse skips the placeholder row and any text that is not a number. If no row
            ' parses, the axes below are taken around 0.
            If Double.TryParse(row.Cells("X").Value, X) Then
                XVal.Add(X)
            End If
            If Double.TryParse(row.Cells("Y").Value, Y) Then
                YVal.Add(Y)
            End If
        Next

        Dim bkColor As Color = Pic_BackColor.BackColor
        Dim CharColor As Color = ChooseTextColor(bkColor.R, bkColor.G, bkColor.B)
        ' Grid lines use the text colour at reduced alpha, with major lines (80) drawn stronger
        ' than minor lines (50).
        Dim ChartColor1 As OxyColor = OxyColor.FromAColor(80, ToOxyColor(CharColor))
        Dim ChartColor2 As OxyColor = OxyColor.FromAColor(50, ToOxyColor(CharColor))

        Pv_Target.Model.Axes.Clear()  ' すべてのAxesをクリア
        ' The grid's Y column drives the bottom axis and its X column drives the left axis,
        ' matching the points plotted as (column 2, column 1).
        Pv_Target.Model.Axes.Add(New LinearAxis() With {
                             .Title = "Y 軸",
                             .TitleColor = ToOxyColor(CharColor),
                             .Position = AxisPosition.Bottom,
                             .TicklineColor = ToOxyColor(CharColor),
                             .TextColor = ToOxyColor(CharColor),
                             .Minimum = YVal.DefaultIfEmpty().Min() - 2,
                             .Maximum = YVal.DefaultIfEmpty().Max() + 2,
                             .MajorGridlineStyle = If(Chk_Memori.Checked, OxyPlot.LineStyle.Solid, OxyPlot.LineStyle.None),
                             .MajorGridlineColor = ChartColor1,
                             .MinorGridlineStyle = If(Chk_HojoMemori.Checked, OxyPlot.LineStyle.Solid, OxyPlot.LineStyle.None),
                             .MinorGridlineColor = ChartColor2
                         })
        Pv_Target.Model.Axes.Add(New LinearAxis() With {
                             .Title = "X 軸",
                             .TitleColor = ToOxyColor(CharColor),
                             .Position = AxisPosition.Left,
                             .TicklineColor = ToOxyColor(CharColor),
                             .TextColor = ToOxyColor(CharColor),
                             .Minimum = XVal.DefaultIfEmpty().Min() - 2,
                             .Maximum = XVal.DefaultIfEmpty().Max() + 2,
                             .MajorGridlineStyle = If(Chk_Memori.Checked, OxyPlot.LineStyle.Solid, OxyPlot.LineStyle.None),
                             .MajorGridlineColor = ChartColor1,
                             .MinorGridlineStyle = If(Chk_HojoMemori.Checked, OxyPlot.LineStyle.Solid, OxyPlot.LineStyle.None),
                             .MinorGridlineColor = ChartColor2
                         })

        ' プロットモデルを更新
        Pv_Target.Model.InvalidatePlot(True)

    End Sub

    'ローカル座標設定(OKボタン)
    Private Sub Btn_LocalOK_Click(sender As Object, e As EventArgs) Handles Btn_LocalOK.Click
        ' Switches to local coordinates, regenerates the DXF output, and replots both monitor
        ' views.
        Try
            Rbt_Local.Checked = True
            WriteDxfFiles()
            MonitorPlot(Pv_SettingView)
            MonitorPlot(Pv_Main)
        Catch ex As ArgumentException
            ' An ArgumentException here is taken to mean that no DXF file has been selected.
            MessageBox.Show("DXFが参照されていません。", "NG", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The local origin and angle are stored even when the DXF step failed.
        appSettings.LocalX = Txt_LocalX.Text
        appSettings.LocalY = Txt_LocalY.Text
        appSettings.LocalAngle = Txt_LocalAngle.Text
    End Sub

#End Region


#Region "法線追加編集"
    ''' <summary>
    ''' 法線DataTable
    ''' </summary>
    Private Sub DGV_Hosen_Show()
        ' All seven columns are untyped strings, so any text loads. Numbers are read and checked
        ' only by the code that draws the lines.
        Dim dtt As New DataTable
        dtt.Columns.Add("法線名") '法線名
        dtt.Columns.Add("X1") 'X開始座標値
        dtt.Columns.Add("Y1") 'Y開始座標値
        dtt.Columns.Add("X2") 'X終了座標値
        dtt.Columns.Add("Y2") 'Y終了座標値
        dtt.Columns.Add("線太さ")
        dtt.Columns.Add("色")

        Try
            ' Code page 932 is available on .NET Core only after the code-pages provider is
            ' registered; registering it again on later calls is harmless.
            System.Text.Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
            Using Csvfile As New Microsoft.VisualBasic.FileIO.TextFieldParser(Application.StartupPath() & "\Data\Hosen.csv", enc)
                'カンマ区切り
                Csvfile.TextFieldType = FileIO.FieldType.Delimited
                '区切り文字
                Csvfile.SetDelimiters(",")
                Csvfile.HasFieldsEnclosedInQuotes = True
                'TextFieldParserの補足
                'コーディングシートの説明/項目列は処理対象にしない為, 一度データを読み込む必要がある

                Csvfile.ReadLine()

                While Csvfile.EndOfData = False
                    '1行分取得
                    Dim line As String() = Csvfile.ReadFields()
                    ' Fields map to columns by position. A line with more than seven fields makes
                    ' Rows.Add throw, and the catch below reports it.
                    dtt.Rows.Add(line)
                End While
            End Using

            Dgv_Hosen.DataSource = dtt
            Dgv_Hosen.Columns("X1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_Hosen.Columns("Y1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_Hosen.Columns("X2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_Hosen.Columns("Y2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_Hosen.Columns("線太さ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The colour is set only through ContextColor, so typing in that column is blocked.
            Dgv_Hosen.Columns("色").ReadOnly = True
            For Each column As DataGridViewColumn In Dgv_Hosen.Columns
                ' Sorting is turned off so that row order stays the file order. The combo box
                ' numbers and Lbl_idx refer to rows by position.
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            Dgv_Hosen.Columns("法線名").Width = 80
            Dgv_Hosen.Columns("X1").Width = 80
            Dgv_Hosen.Columns("Y1").Width = 80
            Dgv_Hosen.Columns("X2").Width = 80
            Dgv_Hosen.Columns("Y2").Width = 80
            Dgv_Hosen.Columns("線太さ").Width = 50
            Dgv_Hosen.Columns("色").Width = 45
        Catch ex As Exception
            ' On any failure the grid keeps its previous DataSource.
            MessageBox.Show("データの読み込み中にエラーが発生しました: " & ex.Message)
        End Try
    End Sub

    '法線ComboBoxにStationNoをセット
    Private Sub Cmb_HosenNo_DropDown(sender As Object, e As EventArgs) Handles Cmb_HosenNo.DropDown
        ' The list is rebuilt each time it opens, so it always matches the current row count.
        ' Numbering is 1-based: row index 0 appears as 1.
        Cmb_HosenNo.Items.Clear()
        For Each row As DataGridViewRow In Dgv_Hosen.Rows
            Cmb_HosenNo.Items.Add(row.Index + 1)
        Next
    End Sub

    '法線nameComboBox設定でAnnotationメソッド発動とIndex応答
    Private Sub Cmb_HosenNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmb_HosenNo.SelectedIndexChanged
        '半径/円弧長線注釈でCircleIdx検索するためlbl.Text
        Lbl_idx.Text = Cmb_HosenNo.SelectedIndex
        ' Both views are redrawn so that the selected line's annotation updates in each of them.
        Annotation(Pv_SettingView.Model)
        Annotation(Pv_Main.Model)
    End Sub
    '法線色選択
    Private Sub Btn_DGV_HosenColor_Click(sender As Object, e As EventArgs) Handles Btn_DGV_HosenColor.Click
        ' Column 6 is the colour column of the normal-line grid.
        ContextColor(Dgv_Hosen, 6)
    End Sub

    '法線編集
    Private Sub Btn_DGV_HosenEdit_Click(sender As Object, e As EventArgs) Handles Btn_DGV_HosenEdit.Click
        ' The CSV path is wrapped in quotes so that an install folder containing spaces reaches
        ' the editor as a single argument. The grid is not reloaded; the refresh button does that.
        Process.Start(IO.Path.Combine(Application.StartupPath, "CsvEditor", "SolmebexCsvEditor.exe"), """" & IO.Path.Combine(Application.StartupPath, "Data", "Hosen.csv") & """")
    End Sub

    '法線更新
    Private Sub Btn_DGV_HosenRefresh_Click(sender As Object, e As EventArgs) Handles Btn_DGV_HosenRefresh.Click
        DGV_Hosen_Show()
    End Sub

    Private Sub DGV_Hosen_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles Dgv_Hosen.CellFormatting
        ' Same colour-swatch formatting as the target grid, applied to column 6.
        If e.ColumnIndex = 6 Then
            If e.Value <> "" Then
                e.CellStyle.BackColor = ColorTranslator.FromHtml(e.Value)
                e.CellStyle.ForeColor = ColorTranslator.FromHtml(e.Value)
            End If
        End If
    End Sub

    Private Sub Btn_DgvHosenSave_Click(sender As Object, e As EventArgs) Handles Btn_DgvHosenSave.Click
        ' The file is written before the views are redrawn.
        CsvFileSave(Dgv_Hosen, Application.StartupPath & "\Data\Hosen.csv")
        Annotation(Pv_SettingView.Model)
        Annotation(Pv_Main.Model)
    End Sub
#End Region

#Region "測点設定保存"
    ''' <summary>
    ''' 測点DataTable
    ''' </summary>
    Private Sub DGV_Point_Show()
        Dim dtt As New DataTable
        ' Typing this column as Boolean makes the grid show checkboxes. The first CSV field must
        ' therefore convert to Boolean, or the row add throws and the catch reports it.
        dtt.Columns.Add("使用", GetType(Boolean)) '使用チェックボックス
        dtt.Columns.Add("測点名") '測点名
        dtt.Columns.Add("X") 'X座標
        dtt.Columns.Add("Y") 'Y座標
        dtt.Columns.Add("記号") '点記号
        dtt.Columns.Add("色") '色
        dtt.Columns.Add("サイズ") '点のサイズ

        Try
            System.Text.Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
            Using Csvfile As New Microsoft.VisualBasic.FileIO.TextFieldParser(Application.StartupPath & "\Data\Point.csv", enc)
                'カンマ区切り
                Csvfile.TextFieldType = FileIO.FieldType.Delimited
                '区切り文字
                Csvfile.SetDelimiters(",")
                Csvfile.HasFieldsEnclosedInQuotes = True
                'TextFieldParserの補足
                'コーディングシートの説明/項目列は処理対象にしない為, 一度データを読み込む必要がある

                Csvfile.ReadLine()

                While Csvfile.EndOfData = False
                    '1行分取得
                    Dim line As String() = Csvfile.ReadFields()
                    dtt.Rows.Add(line)
                End While
            End Using

            Dgv_Point.DataSource = dtt
            Dgv_Point.Columns("X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_Point.Columns("Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_Point.Columns("サイズ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The mark and colour columns are edited only through the mark combo box and
            ' ContextColor.
            Dgv_Point.Columns("記号").ReadOnly = True
            Dgv_Point.Columns("色").ReadOnly = True
            For Each column As DataGridViewColumn In Dgv_Point.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            Dgv_Point.Columns("使用").Width = 40
            Dgv_Point.Columns("測点名").Width = 120
            Dgv_Point.Columns("X").Width = 80
            Dgv_Point.Columns("Y").Width = 80
            Dgv_Point.Columns("記号").Width = 50
            Dgv_Point.Columns("色").Width = 50
            Dgv_Point.Columns("サイズ").Width = 50
        Catch ex As Exception
            MessageBox.Show("データの読み込み中にエラーが発生しました: " & ex.Message)
        End Try
    End Sub

    '測点色選択
    Private Sub Btn_DGV_PointColor_Click(sender As Object, e As EventArgs) Handles Btn_DGV_PointColor.Click
        ' Column 5 is the colour column of the point grid.
        ContextColor(Dgv_Point, 5)
    End Sub

    '測点記号選択
    Private Sub Cmb_DGV_PointMark_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmb_DGV_PointMark.SelectedIndexChanged
        ' Only selected cells in the mark column (4) take the chosen mark; other selected cells
        ' are left unchanged.
        For Each Cells As DataGridViewCell In Dgv_Point.SelectedCells
            If Cells.ColumnIndex = 4 Then
                Cells.Value = Me.Cmb_DGV_PointMark.Text
                Cells.DataGridView.ClearSelection()
            End If
        Next
    End Sub

    '測点編集
    Private Sub Btn_DGV_PointEdit_Click(sender As Object, e As EventArgs) Handles Btn_DGV_PointEdit.Click
        Process.Start(IO.Path.Combine(Application.StartupPath, "CsvEditor", "SolmebexCsvEditor.exe"), """" & IO.Path.Combine(Application.StartupPath, "Data", "Point.csv") & """")
    End Sub

    '測点更新読み込み
    Private Sub Btn_DGV_PointRefresh_Click(sender As Object, e As EventArgs) Handles Btn_DGV_PointRefresh.Click
        DGV_Point_Show()
    End Sub

    Private Sub DGV_Point_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles Dgv_Point.CellFormatting
        If e.ColumnIndex = 5 Then
            If e.Value <> "" Then
                e.CellStyle.BackColor = ColorTranslator.FromHtml(e.Value)
                e.CellStyle.ForeColor = ColorTranslator.FromHtml(e.Value)
            End If
        End If
    End Sub

    Private Sub DGV_Point_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles Dgv_Point.CurrentCellDirtyStateChanged
        ' Commits a checkbox tick in column 0 at once. Otherwise the new value stays in edit mode
        ' and does not reach the DataTable until the cell is left.
        If Dgv_Point.CurrentCellAddress.X = 0 AndAlso Dgv_Point.IsCurrentCellDirty Then
            Dgv_Point.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    '測点設定保存
    Private Sub Btn_DgvPointSave_Click(sender As Object, e As EventArgs) Handles Btn_DgvPointSave.Click
        ' Both views are redrawn first, and the grid is then written to Point.csv.
        Annotation(Pv_SettingView.Model)
        Annotation(Pv_Main.Model)
        CsvFileSave(Dgv_Point, Application.StartupPath & "\Data\Point.csv")
    End Sub
#End Region


#Region "DXF"
    'DXF参照
    Private Sub Btn_DxfFileDir_Click(sender As Object, e As EventArgs) Handles Btn_DxfFileDir.Click
        Dim ofd As New OpenFileDialog ' インスタンスを生成する
        ofd.Filter = "DXFファイル(*.dxf)|*.dxf|すべてのファイル(*.*)|*.*" 'フィルタリング
        ' FilterIndex is 1-based, so the dialog opens on the DXF filter.
        ofd.FilterIndex = 1
        ofd.Title = "背景用DXFファイルを選択してください"
        ofd.RestoreDirectory = True
        With ofd
            ' If the user cancels, both the text box and the stored setting keep their previous
            ' path.
            If .ShowDialog() = DialogResult.OK Then
                Txt_DXF.Text = ofd.FileName
                appSettings.DXFDir = ofd.FileName
            End If
        End With
    End Sub
#End Region


End Class
End Namespace
