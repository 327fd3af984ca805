' Converts a DXF drawing into five comma-separated text files for lines, circles, polyline
' segments, arcs sampled at five points and texts. It also derives padded plot extents in drawing
' coordinates and in rotated local coordinates, and stores them in the text boxes and appSettings
' before the click handler redraws both plot views. The rest of the form part runs the serial
' links: port combo boxes are refilled when they drop down, PortOpen applies the name and baud
' rate chosen for TS1, TS2 or the lamp port and retries opening, and the connect and disconnect
' handlers add and remove DataReceived handlers or run SerialTimer. TS1's receive mode is chosen
' by radio buttons that stay locked while it is connected, so disconnecting undoes the same mode
' that connecting set up. Smaller handlers colour grid cells, number grid rows, export grids to
' Shift-JIS CSV, switch panels and group boxes, and keep the lamp command checklist consistent.
Imports System.Text
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime.InteropServices
Imports OxyPlot
Imports OxyPlot.WindowsForms
Imports System
Imports netDxf
Imports netDxf.Entities
Imports System.Windows.Forms
Imports System.Windows

Namespace TsApp
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'DxfFileRead-----------------------------------------------------------------------
    Private Sub Btn_DxfFileRead_Click(sender As Object, e As EventArgs) Handles Btn_DxfFileRead.Click

        ' The files and extents are written before either view is redrawn. An ArgumentException
        ' raised anywhere in WriteDxfFiles ends the click with the message, and both plots are
        ' left as they were.
        Try

            '外部出力ファイル作成
            WriteDxfFiles()

            'グラフ描画
            MonitorPlot(Pv_SettingView)
            MonitorPlot(Pv_Main)
        Catch ex As ArgumentException
            MessageBox.Show("DXFが参照されていません。", "NG", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Loads the DXF named in Txt_DXF, writes one row per entity (one per segment for polylines),
    ''' and gathers sample points for the extents. All five writers are opened up front, and each is
    ''' closed right after its own entity loop.
    ''' </summary>
    Private Sub WriteDxfFiles()

        '外部出力用ファイル格納場所確認
        If Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "\DXF") = False Then
            Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory & "\DXF")
        End If

        'ReadTextfile
        Dim doc As DxfDocument = DxfDocument.Load(Txt_DXF.Text)

        'ShiftJISの設定
        System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
        ' Code page 932 is Shift-JIS. Registering CodePagesEncodingProvider makes it available on
        ' .NET Core and later, where only a few encodings are built in.
        Dim sjisEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)

        '書き込みファイルを開く
        Dim swA As New System.IO.StreamWriter(Application.StartupPath & "\DXF\LINE.txt", False, sjisEnc)
        ' Each output file is opened with append set to False, so every read replaces the previous
        ' contents.
        Dim swB As New System.IO.StreamWriter(Application.StartupPath & "\DXF\CIRCLE.txt", False, sjisEnc)
        Dim swC As New System.IO.StreamWriter(Application.StartupPath & "\DXF\POLYLINE.txt", False, sjisEnc)
        Dim swD As New System.IO.StreamWriter(Application.StartupPath & "\DXF\ARC.txt", False, sjisEnc)
        Dim swE As New System.IO.StreamWriter(Application.StartupPath & "\DXF\TEXT.txt", False, sjisEnc)

        'グラフ表示サイズ取得用
        Dim DXFX As New List(Of Double)
        ' Only the points added below count toward the extents: line endpoints, circle and arc
        ' centres, polyline vertices and text positions. Radii are not included.
        Dim DXFY As New List(Of Double)

        'LINE
        '直線　LINEを書き込み
        For Each doclin As Line In doc.Entities.Lines
            ' Floor after scaling by 1000 cuts to three decimals toward minus infinity, so 1.2345
            ' becomes 1.234 and -1.2345 becomes -1.235. A line row is
            ' startX,startY,endX,endY,colour.
            swA.Write(Math.Floor(doclin.StartPoint.X * 1000) / 1000)
            swA.Write(",")
            swA.Write(Math.Floor(doclin.StartPoint.Y * 1000) / 1000)
            swA.Write(",")
            swA.Write(Math.Floor(doclin.EndPoint.X * 1000) / 1000)
            swA.Write(",")
            swA.Write(Math.Floor(doclin.EndPoint.Y * 1000) / 1000)
            swA.Write(",")

            'カラーコード間引き
            Dim cr As Color
            ' FromArgb with three arguments sets alpha to 255. For such a colour Name is the
            ' lowercase ARGB hex, so R=255, G=0, B=0 gives "ffff0000", and Substring(2) leaves
            ' "#ff0000".
            cr = Color.FromArgb(doclin.Color.R, doclin.Color.G, doclin.Color.B)
            swA.Write(String.Concat("#", cr.Name.Substring(2)))
            swA.Write(vbCrLf)

            ' DXFX collects drawing X and DXFY drawing Y, and the extents below store X
            ' values in the Y fields and Y values in the X fields. Both lists grow in step, so
            ' index z pairs the two coordinates of one point.
            DXFX.Add(Math.Floor(doclin.StartPoint.X * 1000) / 1000)
            DXFY.Add(Math.Floor(doclin.StartPoint.Y * 1000) / 1000)
            DXFX.Add(Math.Floor(doclin.EndPoint.X * 1000) / 1000)
            DXFY.Add(Math.Floor(doclin.EndPoint.Y * 1000) / 1000)
        Next
        '書き込みファイルを閉じる
        swA.Close()

        ' CIRCLE
        '円　CIRCLEを書き込み
        For Each doccir As Circle In doc.Entities.Circles
            ' A circle row is centreX,centreY,radius,colour, with each number cut to three
            ' decimals as for lines.
            swB.Write(Math.Floor(doccir.Center.X * 1000) / 1000)
            swB.Write(",")
            swB.Write(Math.Floor(doccir.Center.Y * 1000) / 1000)
            swB.Write(",")
            swB.Write(Math.Floor(doccir.Radius * 1000) / 1000)
            swB.Write(",")

            'カラーコード間引き
            Dim cr As Color
            cr = Color.FromArgb(doccir.Color.R, doccir.Color.G, doccir.Color.B)
            swB.Write(String.Concat("#", cr.Name.Substring(2)))
            swB.Write(vbCrLf)

            DXFX.Add(Math.Floor(doccir.Center.X * 1000) / 1000)
            DXFY.Add(Math.Floor(doccir.Center.Y * 1000) / 1000)
        Next
        '書き込みファイルを閉じる
        swB.Close()

        'POLYLINE
        '複線　POLYLINEを分割して書き込み（ポリラインのみ　簡単なポリラインは「Polylines2D」が書きやすい）
        For Each docpoly As Polyline2D In doc.Entities.Polylines2D
            ' A polyline with n vertices gives n-1 rows, each joining vertex q to q+1 with the
            ' polyline's single colour. With fewer than two vertices the loop does not run. Only
            ' the start vertex of each segment is added to the extents.
            For q As Integer = 0 To docpoly.Vertexes.Count - 2
                swC.Write(Math.Floor(docpoly.Vertexes(q).Position.X * 1000) / 1000)
                swC.Write(",")
                swC.Write(Math.Floor(docpoly.Vertexes(q).Position.Y * 1000) / 1000)
                swC.Write(",")
                swC.Write(Math.Floor(docpoly.Vertexes(q + 1).Position.X * 1000) / 1000)
                swC.Write(",")
                swC.Write(Math.Floor(docpoly.Vertexes(q + 1).Position.Y * 1000) / 1000)
                swC.Write(",")

                'カラーコード間引き
                Dim cr As Color
                cr = Color.FromArgb(docpoly.Color.R, docpoly.Color.G, docpoly.Color.B)
                swC.Write(String.Concat("#", cr.Name.Substring(2)))
                swC.Write(vbCrLf)

                DXFX.Add(Math.Floor(docpoly.Vertexes(q).Position.X * 1000) / 1000)
                DXFY.Add(Math.Floor(docpoly.Vertexes(q).Position.Y * 1000) / 1000)
            Next
        Next

        '書き込みファイルを閉じる
        swC.Close()

        'ARC
        '弧　ARCを書き込み
        For Each docarc As Arc In doc.Entities.Arcs
            ' These three angles, in degrees, split the arc's sweep into four equal parts,
            ' measured counter-clockwise from StartAngle.
            Dim quarterAngle As Double
            Dim halfAngle As Double
            Dim threeQuarterAngle As Double

            ' When the sweep crosses 0°, 360 is added to the span. For start 300 and end 60 the
            ' span is 120, giving 330, 360 and 390; Cos and Sin accept angles past 360. Equal
            ' start and end angles give a full 360° sweep.
            If docarc.StartAngle >= docarc.EndAngle Then
                quarterAngle = (docarc.EndAngle + 360 - docarc.StartAngle) / 4 + docarc.StartAngle
                halfAngle = (docarc.EndAngle + 360 - docarc.StartAngle) / 2 + docarc.StartAngle
                threeQuarterAngle = (docarc.EndAngle + 360 - docarc.StartAngle) * 3 / 4 + docarc.StartAngle

            Else
                ' quarterAngle sits at a quarter of the span, halfAngle at half and threeQuarterAngle at
                ' three quarters, so each row holds five points from start to end.
                quarterAngle = (docarc.EndAngle - docarc.StartAngle) / 4 + docarc.StartAngle
                halfAngle = (docarc.EndAngle - docarc.StartAngle) / 2 + docarc.StartAngle
                threeQuarterAngle = (docarc.EndAngle - docarc.StartAngle) * 3 / 4 + docarc.StartAngle

            End If

            ' Each point is centre plus radius times cos and sin of the angle converted to
            ' radians. Math.Round uses banker's rounding to three decimals, unlike the Floor used
            ' for lines. For centre (0,0), radius 10 and an angle of 90, the point written is
            ' 0,10.
            swD.Write(Math.Round((docarc.Center.X + docarc.Radius * Math.Cos(docarc.StartAngle * Math.PI / 180)), 3))
            swD.Write(",")
            swD.Write(Math.Round((docarc.Center.Y + docarc.Radius * Math.Sin(docarc.StartAngle * Math.PI / 180)), 3))
            swD.Write(",")
            swD.Write(Math.Round((docarc.Center.X + docarc.Radius * Math.Cos(quarterAngle * Math.PI / 180)), 3))
            swD.Write(",")
            swD.Write(Math.Round((docarc.Center.Y + docarc.Radius * Math.Sin(quarterAngle * Math.PI / 180)), 3))
            swD.Write(",")
            swD.Write(Math.Round((docarc.Center.X + docarc.Radius * Math.Cos(halfAngle * Math.PI / 180)), 3))
            swD.Write(",")
            swD.Write(Math.Round((docarc.Center.Y + docarc.Radius * Math.Sin(halfAngle * Math.PI / 180)), 3))
            swD.Write(",")
            swD.Write(Math.Round((docarc.Center.X + docarc.Radius * Math.Cos(threeQuarterAngle * Math.PI / 180)), 3))
            swD.Write(",")
            swD.Write(Math.Round((docarc.Center.Y + docarc.Radius * Math.Sin(threeQuarterAngle * Math.PI / 180)), 3))
            swD.Write(",")
            swD.Write(Math.Round((docarc.Center.X + docarc.Radius * Math.Cos(docarc.EndAngle * Math.PI / 180)), 3))
            swD.Write(",")
            swD.Write(Math.Round((docarc.Center.Y + docarc.Radius * Math.Sin(docarc.EndAngle * Math.PI / 180)), 3))
            swD.Write(",")

            'カラーコード間引き
            Dim cr As Color
            cr = Color.FromArgb(docarc.Color.R, docarc.Color.G, docarc.Color.B)
            swD.Write(String.Concat("#", cr.Name.Substring(2)))
            swD.Write(vbCrLf)

            ' Only the arc centre goes into the extents, as for circles.
            DXFX.Add(Math.Round(docarc.Center.X, 3))
            DXFY.Add(Math.Round(docarc.Center.Y, 3))
        Next

        '書き込みファイルを閉じる
        swD.Close()

        'Text
        For Each doctext As netDxf.Entities.Text In doc.Entities.Texts
            ' A text row is value,X,Y,rotation,height,colour. The value is written as it stands.
            swE.Write(doctext.Value)
            swE.Write(",")
            swE.Write(Math.Round(doctext.Position.X, 3))
            swE.Write(",")
            swE.Write(Math.Round(doctext.Position.Y, 3))
            swE.Write(",")
            swE.Write(Math.Round(doctext.Rotation, 3))
            swE.Write(",")

            ' The height is rounded to a whole number with banker's rounding, so 2.5 becomes 2 and
            ' 3.5 becomes 4. A height below 0.5 rounds to 0 and is written as 1.
            If Math.Round(doctext.Height) <> 0 Then
                swE.Write(Math.Round(doctext.Height))
            Else
                swE.Write(1)

            End If

            swE.Write(",")

            'カラーコード間引き
            Dim cr As Color
            cr = Color.FromArgb(doctext.Color.R, doctext.Color.G, doctext.Color.B)
            swE.Write(String.Concat("#", cr.Name.Substring(2)))
            swE.Write(vbCrLf)

            DXFX.Add(Math.Round(doctext.Position.X, 3))
            DXFY.Add(Math.Round(doctext.Position.Y, 3))

        Next

        '書き込みファイルを閉じる
        swE.Close()


        'DXF内に存在するグラフ表示サイズ
        Dim DXFX_Max As Double
        Dim DXFY_Max As Double
        Dim DXFX_Min As Double
        Dim DXFY_Min As Double

        ' Each extent gets a 10-unit margin rounded outward: a max of 123.4 gives 134 and a min of
        ' 5.2 gives -5. With no entities the lists are empty and the extents are taken around 0.
        DXFX_Max = DXFX.DefaultIfEmpty().Max + 10
        Txt_DXFYmax.Text = Math.Ceiling(DXFX_Max)
        appSettings.DXFYmax = Math.Ceiling(DXFX_Max)
        DXFY_Max = DXFY.DefaultIfEmpty().Max + 10
        Txt_DXFXmax.Text = Math.Ceiling(DXFY_Max)
        appSettings.DXFXmax = Math.Ceiling(DXFY_Max)
        DXFX_Min = DXFX.DefaultIfEmpty().Min - 10
        Txt_DXFYmin.Text = Math.Floor(DXFX_Min)
        appSettings.DXFYmin = Math.Floor(DXFX_Min)
        DXFY_Min = DXFY.DefaultIfEmpty().Min - 10
        Txt_DXFXmin.Text = Math.Floor(DXFY_Min)
        appSettings.DXFXmin = Math.Floor(DXFY_Min)

        'DXF内に存在する「遠点を原点とした軸角度を生かしたオフセット座標」
        Dim LocalY As New List(Of Double)
        Dim LocalX As New List(Of Double)

        ' Each point is shifted by the local origin and rotated by Txt_LocalAngle degrees, with
        ' drawing Y used as dx and drawing X as dy. The text boxes are converted to Double
        ' implicitly. For origin (0,0) and angle 90, drawing point X=10, Y=0 gives x1=0 and y1=10,
        ' so LocalY gets 0 and LocalX gets 10.
        For z As Integer = 0 To DXFX.Count - 1
            Dim dx As Double = DXFY(z) - Txt_LocalX.Text
            Dim dy As Double = DXFX(z) - Txt_LocalY.Text
            Dim x1 As Double = Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * dy - Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * dx
            Dim y1 As Double = Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * dy + Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * dx
            LocalY.Add(Math.Round(x1, 3))
            LocalX.Add(Math.Round(y1, 3))
        Next

        ' The local extents use the same ±10 margin and outward rounding as the drawing extents,
        ' and collapse to ±10 around 0 when there are no points.
        Txt_DXFLocalYmax.Text = Math.Ceiling(LocalY.DefaultIfEmpty().Max + 10)
        appSettings.DXFLocalYmax = Math.Ceiling(LocalY.DefaultIfEmpty().Max + 10)
        Txt_DXFLocalXmax.Text = Math.Ceiling(LocalX.DefaultIfEmpty().Max + 10)
        appSettings.DXFLocalXmax = Math.Ceiling(LocalX.DefaultIfEmpty().Max + 10)
        Txt_DXFLocalYmin.Text = Math.Floor(LocalY.DefaultIfEmpty().Min - 10)
        appSettings.DXFLocalYmin = Math.Floor(LocalY.DefaultIfEmpty().Min - 10)
        Txt_DXFLocalXmin.Text = Math.Floor(LocalX.DefaultIfEmpty().Min - 10)
        appSettings.DXFLocalXmin = Math.Floor(LocalX.DefaultIfEmpty().Min - 10)

        '不要なリスト等を削除
        DXFX.Clear()
        DXFY.Clear()
        LocalY.Clear()
        LocalX.Clear()

    End Sub


    'ColorDialogOpen-------------------------------------------------------------------------------------------------------
    '「座標Dgv」のx1,y1,z1列目または「測点Dgv」の色コード列目を選択時、「右クリック」で「Color Dialog_Box」起動、「選択した色を色コードへ挿入」する
    Private Sub ContextColor(Dgv As DataGridView, col As Integer)
        ' The cell value becomes the chosen colour as "#RRGGBB". Back colour and fore colour are
        ' set to the same value, so the cell shows a solid swatch and the text is hidden.
        Dim ColorDiaLog As New ColorDialog

        '「OK」と連動

        If ColorDiaLog.ShowDialog = Windows.Forms.DialogResult.OK Then
            For Each item In Dgv.SelectedCells
                Dim cel As DataGridViewCell = CType(item, DataGridViewCell)

                If cel.ColumnIndex = col Then
                    With cel
                        .Style.BackColor = ColorDiaLog.Color
                        .Style.ForeColor = ColorDiaLog.Color
                        ' X2 gives two uppercase hex digits per channel, so R=255, G=128, B=0
                        ' gives "#FF8000". The DXF files use lowercase digits instead.
                        .Value = String.Format("#{0:X2}{1:X2}{2:X2}", ColorDiaLog.Color.R, ColorDiaLog.Color.G, ColorDiaLog.Color.B)
                        .DataGridView.ClearSelection()
                    End With
                End If

            Next
        End If

    End Sub

    '行ヘッダからのRow数表示（DataGridView_Point）
    Private Sub DGV_Point_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles Dgv_Point.RowPostPaint, Dgv_Target.RowPostPaint, Dgv_Hosen.RowPostPaint

        Dim formatFlags As TextFormatFlags = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter
        ' All three grids size the number box from Dgv_Point's row-header width, inset 4 pixels
        ' from the right. The shown number is the row index plus 1, drawn right-aligned and
        ' vertically centred.
        Dim rc As New Rectangle(e.RowBounds.Location.X, e.RowBounds.Location.Y, Dgv_Point.RowHeadersWidth - 4, e.RowBounds.Height)
        ' Mono leaves the inherited row font empty; the grid's own font is the one it stands for.
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), If(e.InheritedRowStyle.Font, DirectCast(sender, DataGridView).Font), rc, e.InheritedRowStyle.ForeColor, formatFlags)

    End Sub

    '「TabControl_Components」で「Settings」画面を選択時、MainをPanel収納・左Splitに「DXF & Point Dgv & Len_Calf」表示
    Private Sub TabControl_Settings_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl_Settings.SelectedIndexChanged

        ' Tab 0 shows only Panel1, and any other tab shows only Panel2. Expanding one panel before
        ' collapsing the other means the two are never collapsed at the same time.
        If TabControl_Settings.SelectedIndex = 0 Then
            Split_Settings.Panel1Collapsed = False
            Split_Settings.Panel2Collapsed = True
        Else
            Split_Settings.Panel1Collapsed = True
            Split_Settings.Panel2Collapsed = False
        End If

    End Sub

    '「Dgvview」内容を「csv」書込
    Private Sub CsvFileSave(DGVName As DataGridView, SaveFileName As String)

        ' The whole CSV is built in memory and written in one call. The first line holds the
        ' header texts, then each grid row follows.
        Dim strstack As New System.Text.StringBuilder

        'ヘッダー内容を先頭に設定
        For j = 0 To DGVName.Columns.Count - 1
            ' Commas go before every column except the first, and CRLF is appended after the last
            ' column. For columns A, B and C the header line is "A,B,C" followed by CRLF.
            Select Case j
                Case 0
                    strstack.Append(DGVName.Columns(j).HeaderText.ToString)
                Case DGVName.Columns.Count - 1
                    strstack.Append("," & DGVName.Columns(j).HeaderText.ToString & vbCrLf)
                Case Else
                    strstack.Append("," & DGVName.Columns(j).HeaderText.ToString)
            End Select
        Next

        For i = 0 To DGVName.RowCount - 1
            For j = 0 To DGVName.Columns.Count - 1
                Select Case j
                    Case 0
                        strstack.Append(DGVName.Rows(i).Cells(j).Value.ToString)
                    Case DGVName.Columns.Count - 1
                        strstack.Append("," & DGVName.Rows(i).Cells(j).Value.ToString & vbCrLf)
                    Case Else
                        strstack.Append("," & DGVName.Rows(i).Cells(j).Value.ToString)
                End Select
            Next
        Next

        ' The file is overwritten in Shift-JIS. Dispose flushes the buffered text and closes it.
        Dim sw As New System.IO.StreamWriter(SaveFileName, False, System.Text.Encoding.GetEncoding(932))
        sw.Write(strstack.ToString)
        sw.Dispose()

    End Sub

    'USB接続登録-----------------------------------------------------------------------------------------------------------------
    'PortCheck機能
    Private Sub GetPort(sender As Object, e As EventArgs) Handles Cmb_PortName3.DropDown, Cmb_PortName2.DropDown, Cmb_PortName.DropDown

        Dim CBB_Port As ComboBox = TryCast(sender, ComboBox)
        ' The list is rebuilt each time it drops down, so ports plugged in since the last look
        ' appear and earlier entries are not duplicated.
        CBB_Port.Items.Clear()
        '検出したシリアルポートをすべて取得してコンボボックスに表示する
        For Each sp As String In SerialPort.GetPortNames()
            CBB_Port.Items.Add(sp)

        Next sp

    End Sub

    'COMポートを開く
    Private Function PortOpen(SerialPortName As SerialPort) As Boolean
        Try
            ' The port is closed first because SerialPort refuses to change PortName while open.
            ' Errors from closing are ignored.
            SerialPortName.Close()
        Catch ex As Exception

        End Try

        If SerialPortName Is PortTS1 Then
            ' An empty port name makes the PortName setter throw ArgumentException, which the
            ' Connect handlers turn into their message box. Val gives 0 for an empty or
            ' non-numeric baud text, which the BaudRate setter refuses the same way.
            SerialPortName.PortName = Cmb_PortName.Text
            SerialPortName.BaudRate = Val(Cmb_BaudRate.Text)
        ElseIf SerialPortName Is PortTS2 Then
            SerialPortName.PortName = Cmb_PortName2.Text
            SerialPortName.BaudRate = Val(Cmb_BaudRate2.Text)
        ElseIf SerialPortName Is PortPATO Then
            SerialPortName.PortName = Cmb_PortName3.Text
            SerialPortName.BaudRate = Val(Cmb_BaudRate3.Text)
        End If

        'シリアルポートのオープン
        If SerialPortName.IsOpen = False Then

            ' Open is tried up to 8 times, with 200 ms waits after each of the first 7 failures,
            ' so about 1.4 s at most. Any exception in the try block counts as a failure, and the
            ' last one returns False.
            Dim i As Integer = 0
            Do While (True)
                Try
                    SerialPortName.Open()
                    ' NewLine set to carriage return makes ReadLine and WriteLine on this port
                    ' split and end lines at CR. ReadTimeout limits each read to 1000 ms.
                    SerialPortName.NewLine = Chr(13)
                    SerialPortName.ReadTimeout = 1000
                    Thread.Sleep(50)

                Catch ex As Exception

                    If i > 6 Then
                        Return False
                    End If

                    Thread.Sleep(200)
                    i = i + 1
                    Continue Do
                End Try

                Exit Do
            Loop

        End If

        ' These are reached only when the port opened. ClosePort1 reverses them.
        Btn_Mstart.Enabled = False
        Pic_NowMonitoring.Visible = True

        Return True

    End Function

    '接続ポート１　OK

    Private Sub ConnectPort1(sender As Object, e As EventArgs) Handles Btn_Connect1.Click

        ' In data-received mode the handler is attached before the port opens. Otherwise
        ' SerialTimer handles TS1.
        If Rbt_DataReceive.Checked = True Then
            AddHandler PortTS1.DataReceived, AddressOf SerialPortTS1_DataReceived
            RaiseWhileBytesWait(PortTS1, AddressOf SerialPortTS1_DataReceived)
        Else
            SerialTimer.Start()
        End If

        ' Locking the mode buttons keeps Rbt_DataReceive unchanged while connected, which
        ' ClosePort1 relies on to undo the same mode.
        Rbt_DataReceive.Enabled = False
        Rbt_Timer.Enabled = False

        Try
            PortOpen(PortTS1)
        Catch ex As ArgumentException
            ' Not connected, so the next click adds the handler again.
            RemoveHandler PortTS1.DataReceived, AddressOf SerialPortTS1_DataReceived
            MessageBox.Show("「TS1」のCOMポート、ボーレートを設定してください。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    '接続ポート２　OK
    Private Sub ConnectPort2(sender As Object, e As EventArgs) Handles Btn_Connect2.Click

        ' TS2 always uses the DataReceived event, whatever the TS1 mode buttons say.
        AddHandler PortTS2.DataReceived, AddressOf SerialPortTS2_DataReceived
        RaiseWhileBytesWait(PortTS2, AddressOf SerialPortTS2_DataReceived)

        Try
            PortOpen(PortTS2)
        Catch ex As ArgumentException
            RemoveHandler PortTS2.DataReceived, AddressOf SerialPortTS2_DataReceived
            MessageBox.Show("「TS2」のCOMポート、ボーレートを設定してください。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    '接続ポート３
    Private Sub ConnectPort3(sender As Object, e As EventArgs) Handles Btn_Connect3.Click

        Try
            ' The lamp port gets no receive handler; the code here only writes to it.
            PortOpen(PortPATO)
        Catch ex As ArgumentException
            MessageBox.Show("「パトライト」のCOMポート、ボーレートを設定してください。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    '切断ポート１　OK
    Private Sub ClosePort1(sender As Object, e As EventArgs) Handles Btn_Unconnect1.Click

        ' This reads the same radio state that ConnectPort1 used, because the buttons were locked
        ' at connect time.
        If Rbt_DataReceive.Checked = True Then
            RemoveHandler PortTS1.DataReceived, AddressOf SerialPortTS1_DataReceived
        Else
            SerialTimer.Stop()
        End If

        Rbt_DataReceive.Enabled = True
        Rbt_Timer.Enabled = True

        ' Disconnecting TS1 also closes TS2, and drops its handler as ClosePort2 does. Closing a
        ' port twice has no effect.
        RemoveHandler PortTS2.DataReceived, AddressOf SerialPortTS2_DataReceived
        PortTS1.Close()
        PortTS2.Close()
        PortTS1.Close()

        '測量操作有効化
        Btn_Mstart.Enabled = True

        ' This clears the monitoring indicator that PortOpen showed.
        Pic_NowMonitoring.Visible = False

    End Sub

    '切断ポート２　OK
    Private Sub ClosePort2(sender As Object, e As EventArgs) Handles Btn_Unconnect2.Click

        RemoveHandler PortTS2.DataReceived, AddressOf SerialPortTS2_DataReceived
        PortTS2.Close()

    End Sub

    '切断ポート3（パトランプ）
    Private Sub ClosePort3(sender As Object, e As EventArgs) Handles Btn_Unconnect3.Click

        If PortPATO.IsOpen = True Then
            ' The off command text is sent as it stands, with no NewLine, and only while the port
            ' is open, so the lamp is switched off before the link closes.
            PortPATO.Write(Txt_PatoOFF.Text)
        End If
        PortPATO.Close()
        isAlarmActive = False

    End Sub

    '2台目機器使用
    Private Sub Chk_UseTS2_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_UseTS2.CheckedChanged

        ' The TS2 settings group is usable only while the box is ticked.
        If Chk_UseTS2.Checked = True Then
            GroupBox_Ts2.Enabled = True
        Else
            GroupBox_Ts2.Enabled = False
        End If

    End Sub

    'パトライト使用 (Mono raises only CheckedChanged when the box is ticked in code)
    Private Sub Chk_UsePato_CheckStateChanged(sender As Object, e As EventArgs) Handles Chk_UsePato.CheckStateChanged, Chk_UsePato.CheckedChanged

        ' The handler is hooked to both events, and because it only copies Checked into Enabled,
        ' running it twice for one change is harmless.
        If Chk_UsePato.Checked = True Then
            GroupBox_Pato.Enabled = True
        Else
            GroupBox_Pato.Enabled = False
        End If
    End Sub

    'パトランプコマンド選択
    Private Sub Clb_PatoCommand_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles Clb_PatoCommand.ItemCheck

        ' Item 0 excludes items 1 to 8, and each of items 1 to 8 clears item 0 and one partner: 1
        ' with 6, 2 with 7, 3 with 8, and 4 with 5. This runs on both checking and unchecking, and
        ' each SetItemChecked raises ItemCheck again for that item. ItemCheck fires before the new
        ' state is applied, so MakePatoCommand is deferred with BeginInvoke until after the change
        ' takes effect.
        Select Case e.Index

            '３色ランプ　点灯消灯のみ選択可
            Case 0
                For i As Integer = 1 To 8
                    Clb_PatoCommand.SetItemChecked(i, False)
                Next

            Case 1
                Clb_PatoCommand.SetItemChecked(0, False)
                Clb_PatoCommand.SetItemChecked(6, False)

            Case 2
                Clb_PatoCommand.SetItemChecked(0, False)
                Clb_PatoCommand.SetItemChecked(7, False)

            Case 3
                Clb_PatoCommand.SetItemChecked(0, False)
                Clb_PatoCommand.SetItemChecked(8, False)

            Case 4
                Clb_PatoCommand.SetItemChecked(0, False)
                Clb_PatoCommand.SetItemChecked(5, False)

            Case 5
                Clb_PatoCommand.SetItemChecked(0, False)
                Clb_PatoCommand.SetItemChecked(4, False)

            Case 6
                Clb_PatoCommand.SetItemChecked(0, False)
                Clb_PatoCommand.SetItemChecked(1, False)

            Case 7
                Clb_PatoCommand.SetItemChecked(0, False)
                Clb_PatoCommand.SetItemChecked(2, False)

            Case 8
                Clb_PatoCommand.SetItemChecked(0, False)
                Clb_PatoCommand.SetItemChecked(3, False)

        End Select

        'パトランプ　初期設定メッセージ
        BeginInvoke(New Action(AddressOf MakePatoCommand))

    End Sub


End Class
End Namespace
