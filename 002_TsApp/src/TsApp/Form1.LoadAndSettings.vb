' Starts the main form and keeps its settings between runs. Form1_Load runs on the UI thread while
' a splash screen reports progress: it makes sure the XML settings file and the seed data files
' exist, copies the settings into the controls, then fills the grids and plots. On close the
' serial ports are shut and AppSettings_Save copies the controls back into appSettings before
' SaveXml writes them, so AppSettings_Load and AppSettings_Save must stay in step field by field.
' CopyResourceToFolder extracts embedded files, and three buttons switch between tab pages whose
' headers are hidden.
Imports System.IO.Ports
Imports System.Threading

Namespace TsApp
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every step runs on the UI thread, so the splash repaints only through the Refresh and
    ''' DoEvents calls. The order matters because AppSettings_Load reads the file that was created
    ''' or updated just before it.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '＊スプラッシュを表示、バックグラウンド処理
        Dim frm As SplashScreen = New SplashScreen()
        frm.Show()
        frm.Refresh()

        frm.ProgressVal = 3
        frm.ProgressMsg = "Launching the app……"
        ' DoEvents pumps pending messages so the new progress text is painted, and the 100 ms
        ' sleep keeps each message on screen long enough to read.
        Application.DoEvents()
        System.Threading.Thread.Sleep(100)

        'ファイル関連
        If Not System.IO.File.Exists(fileName) Then
            ' With no settings file yet, SaveXml writes one from the current appSettings values so
            ' that LoadXml has something to read. An existing file is instead passed to
            ' App_Settings.UpdateXmlFile first.
            SaveXml()
        Else
            'XMLファイルの再編成（一応）
            Call App_Settings.UpdateXmlFile(fileName)
        End If
        ' Creates the Data, Sound and CsvEditor folders and their seed files when they are
        ' missing. Anything already present is left as it is.
        DirData_Make()

        frm.ProgressVal = 8
        frm.ProgressMsg = "Loading settings……"
        Application.DoEvents()
        System.Threading.Thread.Sleep(100)
        '以降、アプリ設定に基づく初期表示の諸々
        AppSettings_Load()

        frm.ProgressVal = 9
        frm.ProgressMsg = "Loading site configuration……"
        Application.DoEvents()
        System.Threading.Thread.Sleep(100)
        'MainスレッドでしかDGVへのアクセスを許可しないため、ここで表示処理。
        '他スレッドからのコール時も、ここの関数内でMainスレッドへ処理を向ける。
        DGV_Target_Show()
        DGV_Hosen_Show()
        DGV_Point_Show()

        frm.ProgressVal = 10
        frm.ProgressMsg = "Loading data to display screen……"
        Application.DoEvents()
        System.Threading.Thread.Sleep(100)
        ' The plots are drawn after the controls have been set from the settings, so they start
        ' with the restored options.
        MonitorPlot(Pv_Main)
        MonitorPlot(Pv_SettingView)
        TargetPlot()

        'ここからタイマーのイベントが効く
        OpenLoad_flag = 1

        ' Once the headers are hidden, pages change only in code, which the Btn_Moni, Btn_Project
        ' and Btn_Tools handlers below do.
        Call HideTabHeaders(TabControl1)
        TabControl1.SelectedTab = Tab1_Monitoring

        frm.Close()
        frm.Dispose()
        Activate()
        '以降、イベントがバンバン起こる
    End Sub

    ''' <summary>
    ''' タブヘッダーとスペースを消す
    ''' </summary>
    Private Sub HideTabHeaders(tabControl As TabControl)
        ' タブヘッダーを非表示にする
        tabControl.Appearance = TabAppearance.FlatButtons
        ' Fixed size mode with a height of 1 shrinks every tab header to a one-pixel strip.
        tabControl.ItemSize = New Size(0, 1)
        tabControl.SizeMode = TabSizeMode.Fixed

    End Sub

    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Computer.Audio.Stop()
        ' The off command is written only while the port is still open, because Write on a closed
        ' SerialPort throws InvalidOperationException.
        If PortPATO.IsOpen Then PortPATO.Write(Txt_PatoOFF.Text)
        ' SerialPort.Close returns quietly on a port that was never opened, so each port is closed
        ' without a check.
        PortTS1.Close()
        PortTS2.Close()
        PortPATO.Close()
        AppSettings_Save()
    End Sub


    ''' <summary>
    '''  （Load時）アプリ設定をロード
    ''' </summary>
    Private Sub AppSettings_Load()

        ' LoadXml must come first because every line below reads appSettings. ApplyWindowSettings
        ' then places the window before the controls are filled.
        LoadXml()

        ApplyWindowSettings()

        Chk_OnTarget.Checked = appSettings.OnTarget
        TrackingScale.Visible = appSettings.OnTarget
        TrackingScale.Value = appSettings.TargetScale
        TrackingScale.BackColor = System.Drawing.ColorTranslator.FromHtml(appSettings.BackColor)

        Lbl_TrackingScale.Visible = appSettings.OnTarget
        Lbl_TrackingScale.Text = appSettings.TargetScale & "m"
        Lbl_TrackingScale.BackColor = System.Drawing.ColorTranslator.FromHtml(appSettings.BackColor)
        ' The text colour is chosen from the background's red, green and blue parts, so the label
        ' stays readable whatever background the settings hold.
        Lbl_TrackingScale.ForeColor = ChooseTextColor(Lbl_TrackingScale.BackColor.R, Lbl_TrackingScale.BackColor.G, Lbl_TrackingScale.BackColor.B)
        ' Only the exact string "Nup" selects Rbt_Nup and any other value selects Rbt_Local.
        ' AppSettings_Save writes back one of exactly these two strings.
        If appSettings.ZahyoKei = "Nup" Then
            Rbt_Nup.Checked = True
        Else
            Rbt_Local.Checked = True
        End If
        Pic_BackColor.BackColor = System.Drawing.ColorTranslator.FromHtml(appSettings.BackColor)
        Chk_Memori.Checked = appSettings.Chk_Memori
        Chk_HojoMemori.Checked = appSettings.Chk_HojoMemori
        Chk_DXF.Checked = appSettings.Chk_DXF
        Chk_DXFText.Checked = appSettings.Chk_DXFMoji
        ' NumericUpDown.Value throws ArgumentOutOfRangeException for a stored size outside the
        ' control's Minimum to Maximum range.
        Nud_DXFtxtFontSize.Value = appSettings.DXFMojiSize
        Nud_HikiTxtSize.Value = appSettings.HikiTxtSize
        Cmb_HikiAngle.Text = appSettings.HikiAngle
        Split_Monitoring.Panel2Collapsed = True
        '理由は不明だが、この順序でないと縮まない
        Pnl_XY.Width = 126
        Chk_Distance1.Checked = appSettings.Chk_Distance1
        Chk_Distance2.Checked = appSettings.Chk_Distance2
        Chk_Distance3.Checked = appSettings.Chk_Distance3
        Chk_Distance4.Checked = appSettings.Chk_Distance4
        Txt_Kikakuchi.Text = appSettings.Kikakuchi
        Txt_Target1X.Text = appSettings.Target1X
        Txt_Target1Y.Text = appSettings.Target1Y
        Txt_Target2X.Text = appSettings.Target2X
        Txt_Target2Y.Text = appSettings.Target2Y
        Txt_onTargetAngle.Text = appSettings.TargetAngle
        Txt_TargetAngle.Text = appSettings.KoteiAngle
        ' TargetType values 1, 2 and 3 each select one radio button. Any other number leaves the
        ' buttons as the designer set them. AppSettings_Save writes back neither TargetType nor
        ' the target and local values above.
        If appSettings.TargetType = 1 Then
            Rbt_Target2.Checked = True
        ElseIf appSettings.TargetType = 2 Then
            Rbt_TargetKotei.Checked = True
        ElseIf appSettings.TargetType = 3 Then
            Rbt_TargetNone.Checked = True
        End If
        Pnl_XY_2.Visible = appSettings.PnlXY_2
        Txt_LocalX.Text = appSettings.LocalX
        Txt_LocalY.Text = appSettings.LocalY
        Txt_LocalAngle.Text = appSettings.LocalAngle
        ' Lbl_idx keeps the zero-based index and the combo shows it one-based: SelectHosen 0 shows
        ' "1". AppSettings_Save reads the index back from Lbl_idx, not from the combo.
        Lbl_idx.Text = appSettings.SelectHosen
        Cmb_HosenNo.Text = appSettings.SelectHosen + 1
        Nud_HosenFontSize.Value = appSettings.HosenFontSize

        Txt_DXF.Text = appSettings.DXFDir
        Txt_DXFXmax.Text = appSettings.DXFXmax
        Txt_DXFYmax.Text = appSettings.DXFYmax
        Txt_DXFXmin.Text = appSettings.DXFXmin
        Txt_DXFYmin.Text = appSettings.DXFYmin
        Txt_DXFLocalXmax.Text = appSettings.DXFLocalXmax
        Txt_DXFLocalYmax.Text = appSettings.DXFLocalYmax
        Txt_DXFLocalXmin.Text = appSettings.DXFLocalXmin
        Txt_DXFLocalYmin.Text = appSettings.DXFLocalYmin

        Cmb_PortName.Text = appSettings.Cmb_Comport1
        ' Baud rates are stored as list positions, so a saved number means the same rate only
        ' while the combo's item order is unchanged. An index past the last item throws
        ' ArgumentOutOfRangeException.
        Cmb_BaudRate.SelectedIndex = appSettings.Cmb_BaudRate1
        Chk_UseTS2.Checked = appSettings.Tgb_UseTS2
        Cmb_PortName2.Text = appSettings.Cmb_Comport2
        Cmb_BaudRate2.SelectedIndex = appSettings.Cmb_BaudRate2
        Chk_UsePato.Checked = appSettings.Tgb_UsePato
        Cmb_PortName3.Text = appSettings.Cmb_ComportPato
        Cmb_BaudRate3.SelectedIndex = appSettings.Cmb_BaudRatePato

        ' "1" selects event-driven receiving and any other value falls back to Rbt_Timer. Saving
        ' writes "1" or "2".
        If appSettings.Rbt_DataReceived = "1" Then
            Rbt_DataReceive.Checked = True
        Else
            Rbt_Timer.Checked = True
        End If

        Txt_PatoOK.Text = appSettings.OKCommand
        Txt_PatoNG.Text = appSettings.NGCommand
        Txt_SoundDir.Text = appSettings.PCAlarmDir
        ' An empty AppTitle keeps the form's own caption. Otherwise a title such as "Pier 3" gives
        ' "TsApp - Pier 3".
        If appSettings.AppTitle <> "" Then
            Me.Text = "TsApp - " & appSettings.AppTitle
        End If
        Txt_AppTitle.Text = appSettings.AppTitle
        Split_Settings.Panel2Collapsed = True

    End Sub

    ''' <summary>
    ''' （終了時）アプリ設定をセーブ
    ''' </summary>
    Private Sub AppSettings_Save()
        ' Mirrors AppSettings_Load: each control is read back into appSettings, and SaveXml writes
        ' the file once at the end.
        appSettings.OnTarget = Chk_OnTarget.CheckState
        appSettings.TargetScale = TrackingScale.Value
        If Rbt_Nup.Checked Then
            appSettings.ZahyoKei = "Nup"
        Else
            appSettings.ZahyoKei = "Local"
        End If
        appSettings.BackColor = System.Drawing.ColorTranslator.ToHtml(Pic_BackColor.BackColor)
        appSettings.Chk_Memori = Chk_Memori.CheckState
        appSettings.Chk_HojoMemori = Chk_HojoMemori.CheckState
        appSettings.Chk_DXF = Chk_DXF.CheckState
        appSettings.Chk_DXFMoji = Chk_DXFText.CheckState
        appSettings.DXFMojiSize = Nud_DXFtxtFontSize.Value
        appSettings.HikiTxtSize = Nud_HikiTxtSize.Value
        ' CType needs numeric text here and below. A non-integer angle or a non-numeric
        ' Txt_Kikakuchi raises InvalidCastException, and the save stops before SaveXml runs.
        appSettings.HikiAngle = CType(Cmb_HikiAngle.Text, Integer)
        appSettings.Chk_Distance1 = Chk_Distance1.CheckState
        appSettings.Chk_Distance2 = Chk_Distance2.CheckState
        appSettings.Chk_Distance3 = Chk_Distance3.CheckState
        appSettings.Chk_Distance4 = Chk_Distance4.CheckState
        appSettings.Kikakuchi = CType(Txt_Kikakuchi.Text, Double)
        appSettings.SelectHosen = CType(Lbl_idx.Text, Integer)
        appSettings.HosenFontSize = Nud_HosenFontSize.Value
        appSettings.Cmb_Comport1 = Cmb_PortName.Text
        appSettings.Cmb_BaudRate1 = Cmb_BaudRate.SelectedIndex
        appSettings.Tgb_UseTS2 = Chk_UseTS2.CheckState
        appSettings.Cmb_Comport2 = Cmb_PortName2.Text
        appSettings.Cmb_BaudRate2 = Cmb_BaudRate2.SelectedIndex
        appSettings.Tgb_UsePato = Chk_UsePato.CheckState
        appSettings.Cmb_ComportPato = Cmb_PortName3.Text
        appSettings.Cmb_BaudRatePato = Cmb_BaudRate3.SelectedIndex
        If Rbt_DataReceive.Checked Then
            appSettings.Rbt_DataReceived = "1"
        Else
            appSettings.Rbt_DataReceived = "2"
        End If
        appSettings.OKCommand = Txt_PatoOK.Text
        appSettings.NGCommand = Txt_PatoNG.Text
        appSettings.PCAlarmDir = Txt_SoundDir.Text
        appSettings.AppTitle = Txt_AppTitle.Text
        ' The bounds are taken as they are at close time, whatever the window state.
        ' ApplyWindowSettings swaps them for fixed values when the saved state is Minimized.
        appSettings.AppLeft = Me.Left
        appSettings.AppTop = Me.Top
        appSettings.AppWidth = Me.Width
        appSettings.AppHeight = Me.Height
        Select Case Me.WindowState
            Case FormWindowState.Minimized
                appSettings.WState = "Minimized"
            Case FormWindowState.Maximized
                appSettings.WState = "Maximized"
            Case FormWindowState.Normal
                appSettings.WState = "Normal"
        End Select

        SaveXml()
    End Sub

    ''' <summary>
    ''' LoadXml() 実行後、Xmlの座標値を反映する
    ''' </summary>
    Private Sub ApplyWindowSettings()
        '座標値をint型に変換
        Dim posX As Integer = CInt(appSettings.AppLeft)
        ' CInt needs each saved value to be a number that fits an Integer. An unrecognised WState
        ' leaves state at its default, FormWindowState.Normal, whose value is zero.
        Dim posY As Integer = CInt(appSettings.AppTop)
        Dim width As Integer = CInt(appSettings.AppWidth)
        Dim height As Integer = CInt(appSettings.AppHeight)
        Dim state As FormWindowState
        Select Case appSettings.WState
            Case "Minimized"
                state = FormWindowState.Minimized
            Case "Maximized"
                state = FormWindowState.Maximized
            Case "Normal"
                state = FormWindowState.Normal
        End Select
        ' ウィンドウを描画するスクリーンの作業領域を取得
        Dim screenBounds As Rectangle = Screen.FromPoint(New Point(posX, posY)).WorkingArea
        ' ウィンドウがスクリーン外に存在する場合、スクリーン内に移動
        If posX < screenBounds.Left Then posX = screenBounds.Left
        ' The work area belongs to the monitor holding, or nearest to, the saved top-left corner.
        ' These checks pull the window in from the left and top edges.
        If posY < screenBounds.Top Then posY = screenBounds.Top
        ' The right and bottom checks run last, so they win when the window is larger than the
        ' work area. For example, with a work area 0 to 1920 wide, posX 1800 and width 1250, 3050
        ' exceeds 1920, so posX becomes 670.
        If posX + width > screenBounds.Right Then posX = screenBounds.Right - width
        If posY + height > screenBounds.Bottom Then posY = screenBounds.Bottom - height
        ' Mono applies the designer's CenterScreen after Load, over the position set here.
        Me.StartPosition = FormStartPosition.Manual
        ' 最小化されていた場合、最小化を解除
        If state = FormWindowState.Minimized Then
            ' A window saved minimized reopens normal at fixed bounds, 1250 by 780 at (10, 10),
            ' and the stored bounds are ignored.
            Me.WindowState = FormWindowState.Normal
            Me.Left = 10
            Me.Top = 10
            Me.Width = 1250
            Me.Height = 780
        Else
            Me.WindowState = state
            Me.Left = posX
            Me.Top = posY
            Me.Width = width
            Me.Height = height
        End If

    End Sub

    ''' <summary>
    ''' 必要なフォルダ、ファイル、初期データの作成
    ''' ex: DataフォルダのPoint.csv
    ''' </summary>
    Private Sub DirData_Make()
        ' Paths are built from the application base directory, so the data sits beside the
        ' executable and does not depend on the working directory.
        If Not System.IO.Directory.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "\Data") Then
            'フォルダがない場合作る
            System.IO.Directory.CreateDirectory(System.AppDomain.CurrentDomain.BaseDirectory & "\Data")
        End If

        ' アプリケーション起動時に一度だけ呼び出す（すでに呼び出している場合は不要）
        System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
        ' On .NET Core and later, GetEncoding(932) works only after the code-pages provider above
        ' is registered. The seed CSVs, headers included, are written in that code page.
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)

        If Not System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "\Data\Point.csv") Then
            ' Append is False, but this runs only when the file is absent, so an existing file is
            ' never overwritten.
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\Data\Point.csv", False, enc)
            'ヘッダー
            writer.Write("使用,測点名,X,Y,記号,色,サイズ")
            writer.Write(vbCrLf)
            ' The range 0 To 299 writes 300 rows, each with its first field False and the rest
            ' empty.
            For i As Integer = 0 To 299
                '各レコード
                writer.Write("False,,,,,")
                writer.Write(vbCrLf)
            Next
            writer.Close()
        End If

        If Not System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "\Data\Target.csv") Then
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\Data\Target.csv", False, enc)
            'ヘッダー
            writer.Write("次点と結線,X,Y,線太さ,色,角の名前")
            writer.Write(vbCrLf)
            '各レコード
            writer.Write("True,0,0.15,4,#FDB817,①")
            writer.Write(vbCrLf)
            writer.Write("True,10,0.15,4,#FDB817,②")
            writer.Write(vbCrLf)
            writer.Write("True,10,-0.15,4,#FDB817,③")
            writer.Write(vbCrLf)
            writer.Write("True,0,-0.15,4,#FDB817,④")
            writer.Write(vbCrLf)
            writer.Write("False,0,0.15,4,#FDB817,")
            writer.Write(vbCrLf)
            ' The range 0 To 24 adds 25 empty rows, giving 30 data rows in all.
            For i As Integer = 0 To 24
                '各レコード
                writer.Write("False,,,,,")
                writer.Write(vbCrLf)
            Next
            writer.Close()
        End If

        If Not System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "\Data\Hosen.csv") Then
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\Data\Hosen.csv", False, enc)
            'ヘッダー
            writer.Write("法線名,X1,Y1,X2,Y2,線太さ,色")
            writer.Write(vbCrLf)
            '各レコード
            writer.Write("法線1,10,10,20,20,2,#FFFF80")
            writer.Write(vbCrLf)
            ' Entries 2 to 5 get names but no coordinates, so the file starts with five entries
            ' and only the first one placed.
            For i As Integer = 2 To 5
                '各レコード
                writer.Write("法線" & i & ",,,,,,#FFFFFF")
                writer.Write(vbCrLf)
            Next
            writer.Close()
        End If

        '音源フォルダがない場合
        If Not System.IO.Directory.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "\Sound") Then
            'フォルダがない場合作る
            System.IO.Directory.CreateDirectory(System.AppDomain.CurrentDomain.BaseDirectory & "\Sound")
            ' The copy depends on the folder check rather than the file, so it happens only on the
            ' run that creates the folder.
            CopyResourceToFolder("TsApp.TsAlert.wav", System.AppDomain.CurrentDomain.BaseDirectory & "\Sound\TsAlert.wav")
        End If
        If Not System.IO.Directory.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "\CsvEditor") Then
            'フォルダがない場合作る
            System.IO.Directory.CreateDirectory(System.AppDomain.CurrentDomain.BaseDirectory & "\CsvEditor")
            ' Both embedded files go into the new folder together, again only when the folder was
            ' absent.
            CopyResourceToFolder("TsApp.SolmebexCsvEditor.exe", System.AppDomain.CurrentDomain.BaseDirectory & "\CsvEditor\SolmebexCsvEditor.exe")
            CopyResourceToFolder("TsApp.EncodingOperation.dll", System.AppDomain.CurrentDomain.BaseDirectory & "\CsvEditor\EncodingOperation.dll")
        End If
    End Sub


    ''' <summary>
    ''' リソースからファイルコピー
    ''' </summary>
    ''' <param name="resourceName"></param>
    ''' <param name="destinationPath"></param>
    ''' <exception cref="Exception"></exception>
    Public Shared Sub CopyResourceToFolder(ByVal resourceName As String, ByVal destinationPath As String)
        ' In Visual Basic, manifest resource names are the root namespace plus the file name,
        ' hence the "TsApp." prefix that callers pass. GetManifestResourceStream returns Nothing
        ' for an unknown name, which becomes the exception below. FileMode.Create makes or
        ' truncates the destination, and Using closes both streams even if the copy fails.
        Using resourceStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)
            If resourceStream IsNot Nothing Then
                Using fileStream As New System.IO.FileStream(destinationPath, System.IO.FileMode.Create)
                    resourceStream.CopyTo(fileStream)
                End Using
            Else
                Throw New Exception("リソースが見つかりません: " & resourceName)
            End If
        End Using
    End Sub

    Private Sub Btn_Monitoring_Click(sender As Object, e As EventArgs) Handles Btn_Moni.Click
        TabControl1.SelectedTab = Tab1_Monitoring
        ' Btn_DispSettings is enabled only while the monitoring page is selected, and the other
        ' two buttons disable it.
        Btn_DispSettings.Enabled = True
    End Sub

    Private Sub Btn_Settings_Click(sender As Object, e As EventArgs) Handles Btn_Project.Click
        TabControl1.SelectedTab = Tab2_Settings
        Btn_DispSettings.Enabled = False
    End Sub

    Private Sub Btn_Device_Click(sender As Object, e As EventArgs) Handles Btn_Tools.Click
        TabControl1.SelectedTab = Tab3_Device
        Btn_DispSettings.Enabled = False
    End Sub

    ''' <summary>
    ''' DataReceived is raised on a serial-port worker thread, so the log update is marshalled to
    ''' the UI thread. Invoke is synchronous: this thread waits until UpdateTxt_LogTS1 has finished.
    ''' It goes through the form, whose handle exists from the start: Txt_LogTS1 has none until its
    ''' tab is shown, and Mono's Invoke then runs the delegate on the calling thread.
    ''' </summary>
    Private Sub SerialPortTS1_DataReceived(sender As Object, e As SerialDataReceivedEventArgs)
        ' コントロールに対して呼び出し元と同じスレッドから、デリゲートを実行する
        Me.Invoke(New myDelegate(AddressOf UpdateTxt_LogTS1))
    End Sub
End Class
End Namespace
