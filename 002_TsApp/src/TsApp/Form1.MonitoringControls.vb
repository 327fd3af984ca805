' Runs the monitoring screen of the main form. It colours the distance boxes against the limit in
' Txt_Kikakuchi and drives the sound and the light on PortPATO through Beep. It starts and stops
' reading from PortTS1 and PortTS2, and redraws Pv_Main and Pv_SettingView when display options
' change. Most handlers return at once until OpenLoad_flag is 1, so control changes made before
' then do not replot. The target list is read from Data\Target.csv into Dgv_Target and can be
' edited outside the program and reloaded; Btn_TargetOK stores the target points and type in
' appSettings.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO

Namespace TsApp
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints the box pink when the parsed distance is strictly above the limit and green
    ''' otherwise: with a limit of 5.0, 5.2 turns pink and 5.0 turns green. Text that does not
    ''' parse, such as the empty string left after clearing, leaves the colour as it was.
    ''' </summary>
    Private Sub Txt_Distance3_TextChanged(sender As Object, e As EventArgs) Handles Txt_Distance3.TextChanged
        Dim kyori3 As Double
        If OpenLoad_flag <> 1 Then Exit Sub
        If Double.TryParse(Txt_Distance3.Text, kyori3) Then
            If kyori3 > CDbl(Txt_Kikakuchi.Text) Then
                Txt_Distance3.BackColor = Color.LightPink
            Else
                Txt_Distance3.BackColor = Color.LightGreen
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as Txt_Distance3_TextChanged, applied to the fourth distance box.
    ''' </summary>
    Private Sub Txt_Distance4_TextChanged(sender As Object, e As EventArgs) Handles Txt_Distance4.TextChanged
        Dim kyori4 As Double
        If OpenLoad_flag <> 1 Then Exit Sub
        If Double.TryParse(Txt_Distance4.Text, kyori4) Then
            If kyori4 > CDbl(Txt_Kikakuchi.Text) Then
                Txt_Distance4.BackColor = Color.LightPink
            Else
                Txt_Distance4.BackColor = Color.LightGreen
            End If
        End If
    End Sub

    ''' <summary>
    ''' 許容以上の場合、アラートを発する
    ''' </summary>
    Private Sub Beep()
        ' Walks AlarmDistance in order and stops at the first value above the limit. Each value at
        ' or below the limit before it stops the sound and, with Chk_UsePato on, sends OFF then OK
        ' and clears isAlarmActive. With a limit of 5 and values {2, 7}: 2 sends OFF+OK, then 7
        ' plays the sound and, because isAlarmActive was just cleared, sends OFF+NG.
        Try
            For Each Obj In AlarmDistance
                If Obj > CDbl(Txt_Kikakuchi.Text) Then
                    If Not String.IsNullOrEmpty(Txt_SoundDir.Text) Then
                        My.Computer.Audio.Play(Txt_SoundDir.Text, AudioPlayMode.Background)
                    End If
                    If Chk_UsePato.Checked Then
                        ' isAlarmActive keeps NG from being sent again on each call while the
                        ' alarm stays on; it is set even when the port is closed.
                        If isAlarmActive = False Then
                            ' アラームがオフの場合のみOFF文字列を送信
                            If PortPATO.IsOpen = True Then
                                PortPATO.Write(Txt_PatoOFF.Text)
                                ' The 5 ms pause separates the OFF command from the NG command
                                ' that follows it on the port.
                                Thread.Sleep(5)
                                PortPATO.Write(Txt_PatoNG.Text)
                            End If
                        End If
                        isAlarmActive = True
                    End If
                    Exit For
                Else
                    My.Computer.Audio.Stop()
                    '待機中の色
                    If Chk_UsePato.Checked Then
                        If PortPATO.IsOpen = True Then
                            PortPATO.Write(Txt_PatoOFF.Text)
                            Thread.Sleep(5)
                            PortPATO.Write(Txt_PatoOK.Text)
                        End If
                        isAlarmActive = False
                    End If
                End If
            Next
        Catch ex As System.IO.FileNotFoundException
            ' Audio.Play throws FileNotFoundException for a missing wave file. The path is reset
            ' to Sound\TsAlert.wav under the program folder, so the next call plays that file. No
            ' command reaches the light on this pass, because the throw comes before the port
            ' writes.
            Txt_SoundDir.Text = System.AppDomain.CurrentDomain.BaseDirectory & "Sound\TsAlert.wav"
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the box raises its TextChanged handler. For the handlers shown, empty text fails to
    ''' parse and the colour is left as it was, so the colour is reset to White here instead.
    ''' </summary>
    Private Sub Chk_Distance1_CheckStateChanged(sender As Object, e As EventArgs) Handles Chk_Distance1.CheckStateChanged
        Txt_Distance1.Clear()
        Txt_Distance1.BackColor = Color.White
    End Sub

    Private Sub Chk_Distance2_CheckStateChanged(sender As Object, e As EventArgs) Handles Chk_Distance2.CheckStateChanged
        Txt_Distance2.Clear()
        Txt_Distance2.BackColor = Color.White
    End Sub

    Private Sub Chk_Distance3_CheckStateChanged(sender As Object, e As EventArgs) Handles Chk_Distance3.CheckStateChanged
        Txt_Distance3.Clear()
        Txt_Distance3.BackColor = Color.White
    End Sub

    Private Sub Chk_Distance4_CheckStateChanged(sender As Object, e As EventArgs) Handles Chk_Distance4.CheckStateChanged
        Txt_Distance4.Clear()
        Txt_Distance4.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' In DataReceived mode the TS1 handler is attached and RaiseWhileBytesWait is called with it;
    ''' in timer mode SerialTimer drives reading instead. Handlers are attached before PortOpen. An
    ''' ArgumentException from any step, such as an unset port name or baud rate, shows the settings
    ''' message, and the steps already done are not undone.
    ''' </summary>
    Private Sub Btn_MStart_Click(sender As Object, e As EventArgs) Handles Btn_Mstart.Click
        Try
            If Rbt_DataReceive.Checked = True Then
                AddHandler PortTS1.DataReceived, AddressOf SerialPortTS1_DataReceived
                RaiseWhileBytesWait(PortTS1, AddressOf SerialPortTS1_DataReceived)
            Else
                SerialTimer.Start()
            End If
            ' The mode radios are locked so that Btn_MStop_Click, which tests Rbt_DataReceive
            ' again, undoes the same mechanism that Start set up.
            Rbt_DataReceive.Enabled = False
            Rbt_Timer.Enabled = False
            PortOpen(PortTS1)
            If Chk_UseTS2.Checked = True Then
                AddHandler PortTS2.DataReceived, AddressOf SerialPortTS2_DataReceived
                RaiseWhileBytesWait(PortTS2, AddressOf SerialPortTS2_DataReceived)
                PortOpen(PortTS2)
            End If
            If Chk_UsePato.Checked = True Then
                PortOpen(PortPATO)
            End If
        Catch ex As ArgumentException
            MessageBox.Show("デバイスのCOMポート、ボーレートを設定してください。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reverses Btn_MStart_Click. It detaches the TS1 handler or stops the timer according to the
    ''' still-locked mode radio, then unlocks the radios and closes all three ports.
    ''' </summary>
    Private Sub Btn_MStop_Click(sender As Object, e As EventArgs) Handles Btn_Mstop.Click
        If Rbt_DataReceive.Checked = True Then
            RemoveHandler PortTS1.DataReceived, AddressOf SerialPortTS1_DataReceived
        Else
            SerialTimer.Stop()
        End If
        ' Start adds the TS2 handler in either mode.
        RemoveHandler PortTS2.DataReceived, AddressOf SerialPortTS2_DataReceived
        Rbt_DataReceive.Enabled = True
        Rbt_Timer.Enabled = True
        PortTS1.Close()
        PortTS2.Close()
        ' The light is sent OFF before the port closes so it is not left lit, and the next alarm
        ' sends NG again.
        If PortPATO.IsOpen() = True Then
            PortPATO.Write(Txt_PatoOFF.Text)
        End If
        isAlarmActive = False
        PortPATO.Close()
        Btn_Mstart.Enabled = True
        Pic_NowMonitoring.Visible = False
    End Sub

    ''' <summary>
    ''' 全体を再描画
    ''' </summary>
    Private Sub Btn_AllViews_Click(sender As Object, e As EventArgs) Handles Btn_AllViews.Click
        ' Unchecking Chk_OnTarget raises its own handler, which hides the scale and replots
        ' Pv_Main; both plots are then drawn again here.
        Chk_OnTarget.Checked = False
        TrackingScale.Visible = False
        MonitorPlot(Pv_Main)
        MonitorPlot(Pv_SettingView)
    End Sub

    ''' <summary>
    ''' Shows TrackingScale and its label only while Chk_OnTarget is checked, then redraws Pv_Main
    ''' alone; Pv_SettingView is left as it is.
    ''' </summary>
    Private Sub Chk_OnTarget_CheckStateChanged(sender As Object, e As EventArgs) Handles Chk_OnTarget.CheckStateChanged
        If OpenLoad_flag <> 1 Then Exit Sub
        If Chk_OnTarget.Checked = True Then
            TrackingScale.Visible = True
            Lbl_TrackingScale.Visible = True
        Else
            TrackingScale.Visible = False
            Lbl_TrackingScale.Visible = False
        End If
        MonitorPlot(Pv_Main)
    End Sub

    Private Sub TrackingScale_ValueChanged(sender As Object, e As EventArgs) Handles TrackingScale.ValueChanged
        If OpenLoad_flag <> 1 Then Exit Sub
        ' Zero is not allowed. It is set to 1, which raises ValueChanged again, and that nested
        ' call sets the label to "1m".
        If TrackingScale.Value = 0 Then
            TrackingScale.Value = 1
        End If
        Lbl_TrackingScale.Text = String.Format("{0}m", TrackingScale.Value)
    End Sub

    ''' <summary>
    ''' Switching between Rbt_Local and Rbt_Nup raises CheckedChanged on both radios, so both plots
    ''' are redrawn twice for each switch.
    ''' </summary>
    Private Sub Zahyokei_Changed(sender As Object, e As EventArgs) Handles Rbt_Local.CheckedChanged, Rbt_Nup.CheckedChanged
        If OpenLoad_flag <> 1 Then Exit Sub
        MonitorPlot(Pv_Main)
        MonitorPlot(Pv_SettingView)
    End Sub

    Private Sub Btn_Screenshot_Click(sender As Object, e As EventArgs) Handles Btn_Screenshot.Click
        Dim iData As IDataObject
        ' Under Mono the keys fill no clipboard and sending them can end the program, so they are
        ' not sent there.
        If Type.GetType("Mono.Runtime") Is Nothing Then
            ' Alt+PrintScreen copies the active window to the clipboard. It is sent three times,
            ' each after reactivating the form and waiting 100 ms, and the clipboard is read once
            ' after the last.
            Me.Activate()
            Thread.Sleep(100)
            SendKeys.SendWait("%{PRTSC}")
            Me.Activate()
            Thread.Sleep(100)
            SendKeys.SendWait("%{PRTSC}")
            Me.Activate()
            Thread.Sleep(100)
            SendKeys.SendWait("%{PRTSC}")
            iData = Clipboard.GetDataObject()
        End If
        Dim bm As Bitmap
        If iData IsNot Nothing AndAlso iData.GetDataPresent(DataFormats.Bitmap) Then
            bm = iData.GetData(DataFormats.Bitmap)
        ElseIf Type.GetType("Mono.Runtime") IsNot Nothing Then
            ' Under Mono the part of the window that is on the screen is copied from it, to a
            ' desktop folder made when there is none yet.
            Dim shown = Rectangle.Intersect(Bounds, Screen.FromControl(Me).Bounds)
            bm = New Bitmap(shown.Width, shown.Height)
            Graphics.FromImage(bm).CopyFromScreen(shown.Location, Point.Empty, shown.Size)
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        End If
        If bm IsNot Nothing Then
            ' The file name carries the time to the second, so two shots in the same second share
            ' a name and the later one replaces the earlier.
            bm.Save(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "Shot" + Now.ToString("yyyyMMddHHmmss") + ".png"), ImageFormat.Png)
        End If
    End Sub

    Private Sub Btn_DispSettings_Click(sender As Object, e As EventArgs) Handles Btn_DispSettings.Click
        ' Toggles the second panel of Split_Monitoring between shown and collapsed.
        If Split_Monitoring.Panel2Collapsed = True Then
            Split_Monitoring.Panel2Collapsed = False
            Exit Sub
        Else
            Split_Monitoring.Panel2Collapsed = True
            Exit Sub
        End If
    End Sub

    Private Sub Btn_BackColorChange_Click(sender As Object, e As EventArgs) Handles Btn_BackColorChange.Click
        If OpenLoad_flag <> 1 Then Exit Sub
        Dim colorDialog As New ColorDialog()
        If colorDialog.ShowDialog() = DialogResult.OK Then
            Pic_BackColor.BackColor = colorDialog.Color
            TrackingScale.BackColor = colorDialog.Color
            Lbl_TrackingScale.BackColor = colorDialog.Color
            ' ChooseTextColor picks the label's text colour from the red, green and blue values of
            ' the new background; both monitor plots and the target plot are then redrawn after
            ' the change.
            Lbl_TrackingScale.ForeColor = ChooseTextColor(Lbl_TrackingScale.BackColor.R, Lbl_TrackingScale.BackColor.G, Lbl_TrackingScale.BackColor.B)
            MonitorPlot(Pv_Main)
            TargetPlot()
            MonitorPlot(Pv_SettingView)
        End If
    End Sub

    Private Sub Chk_Memori_CheckStateChanged(sender As Object, e As EventArgs) Handles Chk_Memori.CheckStateChanged
        If OpenLoad_flag <> 1 Then Exit Sub
        ' Redraws both monitor plots and the target plot whenever this option changes.
        MonitorPlot(Pv_Main)
        TargetPlot()
        MonitorPlot(Pv_SettingView)
    End Sub

    Private Sub Chk_HojoMemori_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_HojoMemori.CheckedChanged
        If OpenLoad_flag <> 1 Then Exit Sub
        MonitorPlot(Pv_Main)
        TargetPlot()
        MonitorPlot(Pv_SettingView)
    End Sub

    Private Sub Chk_DXF_CheckStateChanged(sender As Object, e As EventArgs) Handles Chk_DXF.CheckStateChanged, Chk_DXFText.CheckStateChanged
        If OpenLoad_flag <> 1 Then Exit Sub
        ' Both DXF checkboxes only affect annotations, so Annotation is run again on each model
        ' and MonitorPlot is not called.
        Annotation(Pv_Main.Model)
        Annotation(Pv_SettingView.Model)
    End Sub

    Private Sub Nud_DXFtxtFontSize_ValueChanged(sender As Object, e As EventArgs) Handles Nud_DXFtxtFontSize.ValueChanged, Nud_HosenFontSize.ValueChanged
        If OpenLoad_flag <> 1 Then Exit Sub
        ' Either font size box runs the annotations again on both models.
        Annotation(Pv_Main.Model)
        Annotation(Pv_SettingView.Model)
    End Sub

    Private Sub PlotView_MouseMove(sender As Object, e As MouseEventArgs) Handles Pv_Main.MouseMove
        Dim plotView As OxyPlot.WindowsForms.PlotView = TryCast(sender, OxyPlot.WindowsForms.PlotView)
        If plotView IsNot Nothing Then
            Dim plotModel As OxyPlot.PlotModel = plotView.Model
            If plotModel IsNot Nothing Then
                Dim mouseLocation As System.Drawing.Point = e.Location
                ' X,Y軸を取得
                Dim xAxis As OxyPlot.Axes.Axis = plotModel.Axes.FirstOrDefault(Function(axis) TypeOf axis Is OxyPlot.Axes.LinearAxis AndAlso DirectCast(axis, OxyPlot.Axes.LinearAxis).Position = OxyPlot.Axes.AxisPosition.Bottom)
                Dim yAxis As OxyPlot.Axes.Axis = plotModel.Axes.FirstOrDefault(Function(axis) TypeOf axis Is OxyPlot.Axes.LinearAxis AndAlso DirectCast(axis, OxyPlot.Axes.LinearAxis).Position = OxyPlot.Axes.AxisPosition.Left)
                If xAxis IsNot Nothing AndAlso yAxis IsNot Nothing Then
                    ' 座標を算出
                    Dim dataPoint As New OxyPlot.DataPoint(xAxis.InverseTransform(mouseLocation.X), yAxis.InverseTransform(mouseLocation.Y))
                    Dim x As Double = Math.Round(dataPoint.X, 3)
                    Dim y As Double = Math.Round(dataPoint.Y, 3)
                    ' The label's X shows the left-axis value and its Y the bottom-axis value,
                    ' each to three places: a pointer at bottom 12.3456 and left 7.8 reads "X :
                    ' 7.800 , Y : 12.346".
                    Lbl_MouseXY.Text = "　　 X : " & y.ToString("0.000") & " , Y : " & x.ToString("0.000")
                End If
            End If
        End If
    End Sub

    Private Sub CompassRotator(ang As Single)
        ' Returns without change while Txt_LocalAngle is empty. The ang argument is always
        ' replaced: it becomes 0 when Rbt_Nup is checked, and otherwise the negated local angle,
        ' so 30 in the box turns both marks by -30 degrees. Each call rotates the image currently
        ' shown, so the turn adds to any earlier one. Width / 2 is a Double rounded to an Integer
        ' for the pivot.
        If Txt_LocalAngle.TextLength = 0 Then Exit Sub
        If Rbt_Nup.Checked = True Then
            ang = 0
            Pic_HoiMark.Image = RotateBitmap(Pic_HoiMark.Image, ang, Pic_HoiMark.Width / 2, Pic_HoiMark.Height / 2)
            Pic_HoiMark2.Image = RotateBitmap(Pic_HoiMark2.Image, ang, Pic_HoiMark2.Width / 2, Pic_HoiMark2.Height / 2)
        Else
            ang = -CDbl(Txt_LocalAngle.Text)
            Pic_HoiMark.Image = RotateBitmap(Pic_HoiMark.Image, ang, Pic_HoiMark.Width / 2, Pic_HoiMark.Height / 2)
            Pic_HoiMark2.Image = RotateBitmap(Pic_HoiMark2.Image, ang, Pic_HoiMark2.Width / 2, Pic_HoiMark2.Height / 2)
        End If
    End Sub

    Private Function RotateBitmap(ByVal bmp As Bitmap, ByVal angle As Single, ByVal x As Integer, ByVal y As Integer) As Bitmap
        ' Draws bmp onto a new bitmap of the same size, rotated by angle degrees about (x, y). The
        ' transforms move (x, y) to the origin, rotate, then move it back, and MatrixOrder.Append
        ' applies them in that order. For a 100×100 image with pivot (50, 50), the image turns
        ' about its centre. Parts that fall outside are clipped, uncovered pixels take
        ' Pic_BackColor's colour, and bmp itself is not disposed.
        Dim bm As New Bitmap(bmp.Width, bmp.Height)
        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.Clear(Pic_BackColor.BackColor)
        gr.TranslateTransform(0 - x, 0 - y)
        gr.RotateTransform(angle, Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(x, y, Drawing2D.MatrixOrder.Append)
        gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
        gr.DrawImageUnscaled(bmp, 0, 0)
        gr.Dispose()
        Return bm
    End Function

    Private Sub Pnl_XY_MouseDown(sender As Object, e As MouseEventArgs) Handles Lbl_pnlXYTitle.MouseDown
        ' マウスでドラッグ開始
        isDragging = True
        ' マウスとパネルの相対的な位置を記録
        mouseOffset = e.Location
    End Sub

    Private Sub Pnl_XY_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_pnlXYTitle.MouseMove
        ' ドラッグ中の処理
        If isDragging Then
            ' パネルの新しい位置を計算し、移動
            Dim newLocation As Point = e.Location + Pnl_XY.Location - mouseOffset
            ' e.Location is relative to the title label, which moves with the panel, so each event
            ' adds only the movement since the last one. For example, pressed at (10, 5) and now
            ' at (30, 8), the panel moves 20 right and 3 down.
            Pnl_XY.Location = newLocation
        End If
    End Sub

    Private Sub Pnl_XY_MouseUp(sender As Object, e As MouseEventArgs) Handles Lbl_pnlXYTitle.MouseUp
        ' ドラッグ終了
        isDragging = False
    End Sub

    Private Sub Btn_PnlDefault_Click(sender As Object, e As EventArgs) Handles Btn_PnlDefault.Click
        ' パネルを既定の位置に戻す
        Pnl_XY.Location = New Point(80, 40)
    End Sub

    Private Sub Btn_ShowTarget2_Click(sender As Object, e As EventArgs) Handles Btn_ShowTarget2.Click
        ' Toggles Pnl_XY_2; Btn_TargetOK_Click also sets its visibility from the target type.
        If Pnl_XY_2.Visible = True Then
            Pnl_XY_2.Visible = False
            Exit Sub
        End If
        Pnl_XY_2.Visible = True
    End Sub

    Private Sub Chk_Kanshi_CheckStateChanged(sender As Object, e As EventArgs) Handles Chk_Kanshi.CheckStateChanged
        ' Widens Pnl_XY to 260 when checked and narrows it to 126 otherwise. Unchecking also sends
        ' OFF if the light port is open, but leaves isAlarmActive as it is.
        If Chk_Kanshi.Checked = True Then
            Pnl_XY.Width = 260
        Else
            Pnl_XY.Width = 126
            If PortPATO.IsOpen Then
                PortPATO.Write(Txt_PatoOFF.Text)
            End If
        End If
    End Sub

    Private Sub PlotView_KeyDown(sender As Object, e As KeyEventArgs) Handles Pv_Main.KeyDown
        Dim dlt As Double

        ' The step is 0.1, 0.01 or 0.001 from Rbt_Delta1, 2 or 3. F3 to F8 add it to or subtract
        ' it from dX, dY and dA and write the result with three decimals: dX 1.000 with step 0.01
        ' becomes 1.010 on F3. F9 cycles the step 0.1 → 0.01 → 0.001 → 0.1, and F2 shows or hides
        ' Pnl_Delta.
        If Rbt_Delta1.Checked = True Then
            dlt = 0.1
        ElseIf Rbt_Delta2.Checked = True Then
            dlt = 0.01
        Else
            dlt = 0.001
        End If

        Select Case e.KeyCode
            Case Keys.F2
                If Pnl_Delta.Visible = True Then
                    Pnl_Delta.Visible = False
                Else
                    Pnl_Delta.Visible = True
                End If
            Case Keys.F3 '[dX +]選択値分増やす
                Txt_dX.Text = (CDbl(Txt_dX.Text) + dlt).ToString("F3")
            Case Keys.F4 '[dX -]選択値分減らす
                Txt_dX.Text = (CDbl(Txt_dX.Text) - dlt).ToString("F3")
            Case Keys.F5 '[dY +]選択値分増やす
                Txt_dY.Text = (CDbl(Txt_dY.Text) + dlt).ToString("F3")
            Case Keys.F6 '[dY -]選択値分減らす
                Txt_dY.Text = (CDbl(Txt_dY.Text) - dlt).ToString("F3")
            Case Keys.F7 '[dA +]選択値分増やす
                Txt_dA.Text = (CDbl(Txt_dA.Text) + dlt).ToString("F3")
            Case Keys.F8 '[dA -]選択値分減らす
                Txt_dA.Text = (CDbl(Txt_dA.Text) - dlt).ToString("F3")
            Case Keys.F9 '各座標の[選択]巡回する
                If Rbt_Delta1.Checked = True Then
                    Rbt_Delta2.Checked = True
                ElseIf Rbt_Delta2.Checked = True Then
                    Rbt_Delta3.Checked = True
                ElseIf Rbt_Delta3.Checked = True Then
                    Rbt_Delta1.Checked = True
                End If

        End Select
    End Sub

    ''' <summary>
    ''' dX＋－　dY＋－　dA＋－
    ''' 選択数値分、数値を増減させる
    ''' </summary>
    Private Sub Btn_dXadd_Click(sender As Object, e As EventArgs) Handles Btn_dYadd.Click, Btn_dYSubtract.Click, Btn_dXSubtract.Click, Btn_dXadd.Click, Btn_dReset.Click, Btn_dASubtract.Click, Btn_dAadd.Click

        ' 送信元をButton型として扱う
        Dim clickedButton As Button = CType(sender, Button)
        ' One handler serves seven buttons and tells them apart by Name, so a button renamed in
        ' the designer no longer matches any case and does nothing. The step rule is the same as
        ' in PlotView_KeyDown.
        Dim dlt As Double

        If Rbt_Delta1.Checked = True Then
            dlt = 0.1
        ElseIf Rbt_Delta2.Checked = True Then
            dlt = 0.01
        Else
            dlt = 0.001
        End If
        ' クリックされたButtonの名前をチェック
        Select Case clickedButton.Name
            Case "Btn_dXadd"
                Txt_dX.Text = (CDbl(Txt_dX.Text) + dlt).ToString("F3")
            Case "Btn_dXSubtract"
                Txt_dX.Text = (CDbl(Txt_dX.Text) - dlt).ToString("F3")
            Case "Btn_dYadd"
                Txt_dY.Text = (CDbl(Txt_dY.Text) + dlt).ToString("F3")
            Case "Btn_dYSubtract"
                Txt_dY.Text = (CDbl(Txt_dY.Text) - dlt).ToString("F3")
            Case "Btn_dAadd"
                Txt_dA.Text = (CDbl(Txt_dA.Text) + dlt).ToString("F3")
            Case "Btn_dASubtract"
                Txt_dA.Text = (CDbl(Txt_dA.Text) - dlt).ToString("F3")
            Case "Btn_dReset"
                ' Reset writes 0.000 to all three boxes, whatever the step.
                Txt_dX.Text = 0.ToString("F3")
                Txt_dY.Text = 0.ToString("F3")
                Txt_dA.Text = 0.ToString("F3")
        End Select
    End Sub

    ''' <summary>
    ''' 選択されているラジオボタンのTextを数値に変換し返す
    ''' </summary>
    Public Shared Function GetSelectedRadioButton(ByVal panel As Panel) As Double
        ' Returns the value of the first checked RadioButton among the panel's direct children, or
        ' 0 when none is checked. Val reads the leading number of the text, so "0.01m" gives 0.01.
        ' The value is formatted with three decimals and converted back, which rounds it: "0.1234"
        ' gives 0.123.
        For Each ctrl As Control In panel.Controls
            If TypeOf ctrl Is RadioButton AndAlso DirectCast(ctrl, RadioButton).Checked Then
                Dim selectedValue As Double = Val(ctrl.Text).ToString("F3")
                Return selectedValue
            End If
        Next
        Return 0.0
    End Function

    ''' <summary>
    ''' ターゲット座標を表示
    ''' </summary>
    Private Sub DGV_Target_Show()
        ' Builds a six-column table, fills it from Data\Target.csv under the startup folder, and
        ' binds it to Dgv_Target. The first line of the file is skipped as a header, and each
        ' later row is added field by field in column order, so the file's columns must follow
        ' this order and its first field must convert to Boolean.
        Dim dataTable As New DataTable()
        dataTable.Columns.Add("次点と結線", GetType(Boolean))
        dataTable.Columns.Add("X")
        dataTable.Columns.Add("Y")
        dataTable.Columns.Add("線太さ")
        dataTable.Columns.Add("色")
        dataTable.Columns.Add("角の名前")
        Try
            ' The file is read in code page 932, which GetEncoding supplies only after the
            ' code-pages provider is registered.
            Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
            Dim sjisEnc As Encoding = Encoding.GetEncoding(932)
            Using parser As New TextFieldParser(System.Windows.Forms.Application.StartupPath & "\Data\Target.csv", sjisEnc)
                parser.TextFieldType = FieldType.Delimited
                parser.SetDelimiters(",")
                parser.HasFieldsEnclosedInQuotes = True

                ' Skip the header row
                parser.ReadLine()

                While Not parser.EndOfData
                    Dim fields As String() = parser.ReadFields()
                    ' A row with more than six fields, or a first field that is not a Boolean,
                    ' throws and ends in the catch, which shows the message. The grid then keeps
                    ' its old data, because DataSource is set only after the loop.
                    dataTable.Rows.Add(fields)
                End While
            End Using

            Dgv_Target.DataSource = dataTable
            Dgv_Target.Columns("X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_Target.Columns("Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_Target.Columns("線太さ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The colour column is read-only in the grid. It is changed through
            ' Btn_DGV_TargetColor, which passes index 4, the position of 色 in this table.
            Dgv_Target.Columns("色").ReadOnly = True

            ' ソートを防止
            For Each column As DataGridViewColumn In Dgv_Target.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            Dgv_Target.Columns("次点と結線").Width = 80
            Dgv_Target.Columns("X").Width = 80
            Dgv_Target.Columns("Y").Width = 80
            Dgv_Target.Columns("線太さ").Width = 50
            Dgv_Target.Columns("色").Width = 50
            Dgv_Target.Columns("角の名前").Width = 120
        Catch ex As Exception
            MessageBox.Show("データの読み込み中にエラーが発生しました: " & ex.Message)
        End Try
    End Sub

    Private Sub Btn_TargetOK_Click(sender As Object, e As EventArgs) Handles Btn_TargetOK.Click
        TargetSeries(Pv_Target.Model)
        TargetAnnotation(Pv_Target.Model)

        ' Atan2 takes the X difference first and the Y difference second, so the angle is measured
        ' from the Y axis; it is rounded to five places, then 90 is subtracted. Target1 (0, 0) and
        ' Target2 (1, 1) give 45 − 90 = −45.
        Dim angle As Double = Math.Round(Math.Atan2(CDbl(Txt_Target2X.Text) - CDbl(Txt_Target1X.Text), CDbl(Txt_Target2Y.Text) - CDbl(Txt_Target1Y.Text)) * 180 / Math.PI, 5) - 90
        ' The Double is stored as text here and read back with CDbl for TargetAngle below.
        Txt_onTargetAngle.Text = angle
        ''AppSettingに保存
        appSettings.Target1X = CDbl(Txt_Target1X.Text)
        appSettings.Target1Y = CDbl(Txt_Target1Y.Text)
        appSettings.Target2X = CDbl(Txt_Target2X.Text)
        appSettings.Target2Y = CDbl(Txt_Target2Y.Text)
        appSettings.TargetAngle = CDbl(Txt_onTargetAngle.Text)
        appSettings.KoteiAngle = CDbl(Txt_TargetAngle.Text)


        ' TargetType is 1, 2 or 3 for Rbt_Target2, Rbt_TargetKotei and Rbt_TargetNone. With none
        ' checked, TargetType and PnlXY_2 keep their earlier values. Only type 1 shows Pnl_XY_2.
        If Rbt_Target2.Checked = True Then
            appSettings.TargetType = 1
            Pnl_XY_2.Visible = True
            appSettings.PnlXY_2 = True
        ElseIf Rbt_TargetKotei.Checked = True Then
            appSettings.TargetType = 2
            Pnl_XY_2.Visible = False
            appSettings.PnlXY_2 = False
        ElseIf Rbt_TargetNone.Checked = True Then
            appSettings.TargetType = 3
            Pnl_XY_2.Visible = False
            appSettings.PnlXY_2 = False
        End If
    End Sub

    Private Sub Btn_DGV_TargetColor_Click(sender As Object, e As EventArgs) Handles Btn_DGV_TargetColor.Click
        ContextColor(Dgv_Target, 4)
    End Sub

    Private Sub Btn_DGV_TargetEdit_Click(sender As Object, e As EventArgs) Handles Btn_DGV_TargetEdit.Click
        ' ファイルパス
        Dim editorPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CsvEditor", "SolmebexCsvEditor.exe")
        Dim csvPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "Target.csv")

        ' ファイルが存在するか確認
        If File.Exists(editorPath) AndAlso File.Exists(csvPath) Then
            ' エディタを起動し、CSVファイルをロードする
            Process.Start(editorPath, """" & csvPath & """")
        Else
            MessageBox.Show("エディタまたはCSVファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub Btn_DGV_TargetRefresh_Click(sender As Object, e As EventArgs) Handles Btn_DGV_TargetRefresh.Click
        ' Builds a new table from the file and binds it, so edits made in the grid and not saved
        ' to the file are dropped.
        DGV_Target_Show()
    End Sub

End Class
End Namespace
