Imports System.Configuration
Imports System.IO.Ports
Imports netDxf
Imports netDxf.Entities
Imports OxyPlot
Imports OxyPlot.Annotations
Imports OxyPlot.Axes
Imports OxyPlot.Series
Imports OxyPlot.WindowsForms

Namespace TsApp
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub UpdateTxt_LogTS1()

        If PortTS1.BytesToRead = 0 Then
            Return ' No data to read
        Else
            Try
                ' 受信処理
                buffer += PortTS1.ReadExisting()

                ' バッファを行で分割
                Dim lines = buffer.Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.None)

                ' 最後の行は改行で終わっていないので、次回の読み取り時に保持
                buffer = lines.Last

                ' 完全な行を処理
                For i As Integer = 0 To lines.Length - 2
                    Dim line As String = lines(i).Trim()

                    If Not String.IsNullOrEmpty(line) Then
                        ' AndAlso short-circuits, so fields 4 and 5 are only read after the length
                        ' check. The parse follows the current culture's decimal separator.
                        Dim Data() As String = line.Split(",")
                        Dim xValue, yValue As Double

                        ' Process only if line contains valid X and Y values
                        If Data.Length >= 6 AndAlso
                           Data(0).StartsWith("Ed 0000") AndAlso
                           Double.TryParse(Data(4).Trim(), xValue) AndAlso
                           Double.TryParse(Data(5).Trim(), yValue) Then

                            AddLogToTextBox(line)

                            If Rbt_Nup.Checked = True Then
                                ' North Up values
                                UpdateNorthUpValues_LogTS1(xValue, yValue, Data)
                            Else
                                ' Local coordinate calculations
                                UpdateLocalValues_LogTS1(xValue, yValue, Data)
                            End If

                        End If
                    End If
                Next

                '====SurveyAngle Calculate===
                UpdateSurveyAngle()

                '===Target Plot=====
                MonitorPlotTargetSeries(Pv_Main.Model, Txt_Y1.Text, Txt_X1.Text, Txt_Direction.Text)

            Catch ex As Exception
                MessageBox.Show($"An error occurred: {ex.Message}")
            End Try
        End If

    End Sub

    ' TextBoxに新しいログを追加
    Private Sub AddLogToTextBox(log As String)
        ' Add the log to the TextBox, without trimming
        Txt_LogTS1.AppendText(log + Environment.NewLine)

        ' Trim the TextBox to display only the last MaxLines
        If Txt_LogTS1.Lines.Length > MaxLines Then
            ' Keeps only the newest MaxLines lines. Example: 103 lines skip 3.
            Txt_LogTS1.Lines = Txt_LogTS1.Lines.Skip(Txt_LogTS1.Lines.Length - MaxLines).ToArray()
        End If

        ' Maintain the cursor at the end of the text
        Txt_LogTS1.SelectionStart = Txt_LogTS1.Text.Length
        Txt_LogTS1.ScrollToCaret()
    End Sub

    'Serial受信を短くする
    Private Sub SerialTimer_Tick(sender As Object, e As EventArgs) Handles SerialTimer.Tick
        Try
            ' Check if data is available to read
            If PortTS1 IsNot Nothing AndAlso PortTS1.BytesToRead > 0 Then
                ' Receive processing
                buffer += PortTS1.ReadExisting()
            End If

            ' Ensure buffer has data to process
            If String.IsNullOrEmpty(buffer) Then Return

            ' Split buffer into lines
            Dim lines = buffer.Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.None)

            ' Retain the last incomplete line for the next read, as in UpdateTxt_LogTS1. It has
            ' no line end yet, even when it ends with "0000" like a record's header.
            buffer = lines.Last

            ' Process complete lines
            For i As Integer = 0 To lines.Length - 2
                ProcessLine(lines(i))
            Next
        Catch ex As Exception
            ' The timer would keep ticking under the modal box and stack more of them.
            SerialTimer.Stop()
            MessageBox.Show($"An error occurred: {ex.Message}")
            SerialTimer.Start()
        End Try
    End Sub

    ' Extract line processing into a separate method
    Private Sub ProcessLine(line As String)
        line = line.Trim()
        ' Blank segments come from empty lines or from CR and LF arriving in separate reads.
        If String.IsNullOrEmpty(line) Then Return

        Dim Data() As String = line.Split(",")
        Dim xValue, yValue As Double

        ' Process only if line contains valid X and Y values
        If Data.Length >= 6 AndAlso
           Data(0).StartsWith("Ed 0000") AndAlso
           Double.TryParse(Data(4).Trim(), xValue) AndAlso
           Double.TryParse(Data(5).Trim(), yValue) Then

            ' Add the log entry
            AddLogToTextBox2(line)

            ' Determine calculation method
            If Rbt_Nup.Checked Then
                ' Txt_X1/Txt_Y1 must be updated before UpdateSurveyAngle, which reads them.
                UpdateNorthUpValues_LogTS1(xValue, yValue, Data)
            Else
                UpdateLocalValues_LogTS1(xValue, yValue, Data)
            End If

            ' Update survey angle and plot
            UpdateSurveyAngle()
            ' The heading is computed before plotting because the plot reads Txt_Direction.Text,
            ' which UpdateSurveyAngle has just written. Both steps run once per valid line here,
            ' but only once per read in UpdateTxt_LogTS1.
            MonitorPlotTargetSeries(Pv_Main.Model, Txt_Y1.Text, Txt_X1.Text, Txt_Direction.Text)
        End If
    End Sub

    ' Thread-safe addition to the log TextBox
    Private Sub AddLogToTextBox2(line As String)
        ' Invoke if called from a different thread
        If Txt_LogTS1.InvokeRequired Then
            ' From another thread this is routed to AddLogToTextBox, which also trims the log to
            ' MaxLines. The same-thread path below calls it directly.
            Txt_LogTS1.Invoke(New Action(Of String)(AddressOf AddLogToTextBox), line)
            Return
        End If

        AddLogToTextBox(line)
    End Sub

    ' North Up values
    Private Sub UpdateNorthUpValues_LogTS1(xValue As Double, yValue As Double, Data() As String)
        ' Txt_dX/Txt_dY text is converted to Double at run time. Empty or non-numeric text throws,
        ' which the caller reports in a message box.
        Txt_X1.Text = (xValue + Txt_dX.Text).ToString("0.000")
        Txt_Y1.Text = (yValue + Txt_dY.Text).ToString("0.000")

        If Chk_OnTarget.Checked = True Then
            ' Call ‘Axis change with mouse pointer tracking’.
            AxisChange(xValue, yValue)
        End If
    End Sub

    ' Local values
    Private Sub UpdateLocalValues_LogTS1(xValue As Double, yValue As Double, Data() As String)
        Dim y = yValue - Txt_LocalY.Text ' Measured values minus the origin.
        Dim x = xValue - Txt_LocalX.Text

        ' Rotates the origin-relative point by Txt_LocalAngle degrees. Example: angle 90, y=1, x=0
        ' gives localY=0, localX=1. localY is written to Txt_X1 and localX to Txt_Y1, the same
        ' pairing used for TS2.
        Dim localY = ((Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * y) - (Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * x))
        Dim localX = ((Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * y) + (Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * x))

        Txt_X1.Text = (Math.Round(localY + Txt_dX.Text, 3)).ToString("0.000")
        Txt_Y1.Text = (Math.Round(localX + Txt_dY.Text, 3)).ToString("0.000")

        If Chk_OnTarget.Checked = True Then
            ' Call ‘Axis change with mouse pointer tracking’.
            AxisChange(localX, localY)
        End If
    End Sub

    Private Function UpdateSurveyAngle() As Double
        Dim SurveyAngle As Double

        If Rbt_Target2.Checked Then
            ' The ‘Caster angle’ is the angle between the coordinate point of ‘Target 1’ at any point and ‘Target 2’, which is taken as north. +’On Target Angle’
            Dim dx As Double = Txt_X2.Text - Txt_X1.Text
            Dim dy As Double = Txt_Y2.Text - Txt_Y1.Text

            ' Math.Atan2(dx, dy) takes the X difference first, so the bearing is measured from the
            ' +Y axis toward +X. Example: dx=0, dy=1 gives 0+270 = 270; dx=1, dy=0 gives 90+270 =
            ' 360, wrapped to 0. Only one 360 is subtracted, so a negative sum stays negative. Val
            ' turns non-numeric offset text into 0.
            SurveyAngle = Math.Atan2(dx, dy) * 180 / Math.PI + 270 + Val(Txt_onTargetAngle.Text) + Val(Txt_dA.Text)
            If SurveyAngle >= 360 Then
                SurveyAngle -= 360
            End If
        ElseIf Rbt_TargetKotei.Checked Then

            If Rbt_Nup.Checked = True Then
                '=== 'Caster angle' on trailing coordinate point +’on target angle’
                SurveyAngle = Val(Txt_TargetAngle.Text) + Val(Txt_dA.Text)
            Else
                'The 'caster angle' is the angle between 'Target (setting)' and the coordinate West when the rear coordinate point + 'origin angle' is used as 0. 
                SurveyAngle = 90 + Val(Txt_TargetAngle.Text) + Val(Txt_LocalAngle.Text) + Val(Txt_dA.Text)
                ' Only this branch wraps. The North Up branch and the default branch below can
                ' exceed 360.
                If SurveyAngle >= 360 Then
                    SurveyAngle -= 360
                End If
            End If

        Else
            ' With no target mode selected, the heading is just the manual offset.
            SurveyAngle = 0 + Val(Txt_dA.Text)
        End If

        ' A Double assigned to Text is formatted with the current culture, and later parses of
        ' this box depend on that.
        Txt_Direction.Text = Math.Round(SurveyAngle, 5)

        Return SurveyAngle
    End Function

    ' Axis change with mouse pointer tracking
    Private Sub AxisChange(x As Double, y As Double)

        Dim backgroundColor As Color = Pic_BackColor.BackColor

        Dim textColor As Color = ChooseTextColor(backgroundColor.R, backgroundColor.G, backgroundColor.B)

        ' Major gridlines use alpha 80 and minor gridlines alpha 50, so they stay fainter than the
        ' labels on any background.
        Dim majorGridColor = OxyColor.FromAColor(80, ToOxyColor(textColor)) 'Gridline color
        Dim minorGridColor = OxyColor.FromAColor(50, ToOxyColor(textColor)) 'Gridline color

        ' The axes are rebuilt on every call, so any manual zoom or pan is replaced. The view is
        ' centred on the point ± TrackingScale.Value. Example: scale 50, y=100 gives a bottom axis
        ' of 50..150. The bottom axis takes the y argument and the left axis takes x, matching
        ' MonitorPlot.
        Pv_Main.Model.Axes.Clear()

        Pv_Main.Model.Axes.Add(New OxyPlot.Axes.LinearAxis() With {
            .Position = AxisPosition.Bottom,
            .Font = "HG創英角ｺﾞｼｯｸUB",
            .FontSize = 10,
            .TicklineColor = ToOxyColor(textColor), ' Memori color
            .TextColor = ToOxyColor(textColor), 'Label color
            .Minimum = y - TrackingScale.Value,
            .Maximum = y + TrackingScale.Value,
            .MajorGridlineStyle = If(Chk_Memori.Checked, LineStyle.Solid, LineStyle.None), 'Gridline style
            .MajorGridlineColor = majorGridColor, 'Gridline color
            .MinorGridlineStyle = If(Chk_HojoMemori.Checked, LineStyle.Solid, LineStyle.None), 'Gridline style
            .MinorGridlineColor = minorGridColor 'Gridline color
        })

        Pv_Main.Model.Axes.Add(New OxyPlot.Axes.LinearAxis() With {
            .Position = AxisPosition.Left,
            .Font = "HG創英角ｺﾞｼｯｸUB",
            .FontSize = 10,
            .TicklineColor = ToOxyColor(textColor), ' Memori color
            .TextColor = ToOxyColor(textColor), 'Label color
            .Minimum = x - TrackingScale.Value,
            .Maximum = x + TrackingScale.Value,
            .MajorGridlineStyle = If(Chk_Memori.Checked, LineStyle.Solid, LineStyle.None), 'Gridline style
            .MajorGridlineColor = majorGridColor, 'Gridline color
            .MinorGridlineStyle = If(Chk_HojoMemori.Checked, LineStyle.Solid, LineStyle.None), 'Gridline style
            .MinorGridlineColor = minorGridColor 'Gridline color
        })

        Pv_Main.Model.InvalidatePlot(True)
    End Sub

    Private Sub SerialPortTS2_DataReceived(sender As Object, e As SerialDataReceivedEventArgs)
        ' Invoke runs UpdateTxt_LogTS2 on the thread that owns the form and blocks the serial
        ' event until it returns. As for TS1, it goes through the form, not the log box.
        Me.Invoke(New myDelegate(AddressOf UpdateTxt_LogTS2))
    End Sub

    Public Sub UpdateTxt_LogTS2()

        If PortTS2.BytesToRead = 0 Then
            Return ' No data to read
        Else

            Try
                ' Update the TextBox with the received data
                buffer2 += PortTS2.ReadExisting()
                ' Only the lines that have ended are used; the rest waits for the next read.
                Dim data As String = buffer2.Substring(0, buffer2.LastIndexOfAny({ChrW(13), ChrW(10)}) + 1)
                buffer2 = buffer2.Substring(data.Length)

                ' Val gives 0 for non-numeric fields. Data with fewer than 6 fields, such as none
                ' yet, throws, and the empty Catch ignores it, leaving Txt_X2/Txt_Y2 unchanged.
                Txt_LogTS2.AppendText(data)
                Txt_LogTS2.SelectionStart = Txt_LogTS2.MaxLength
                Txt_LogTS2.ScrollToCaret()

                Dim Data1() As String = data.Split(","c)
                Dim xValue As Double = Val(Data1(4))
                Dim yValue As Double = Val(Data1(5))


                If Rbt_Nup.Checked = True Then
                    '==== North Up Values ===
                    UpdateNorthUpValues_LogTS2(xValue, yValue, Data1)
                Else
                    '===Local X Array===
                    UpdateLocalValues_LogTS2(xValue, yValue, Data1)
                End If

            Catch ex As Exception

            End Try
        End If

    End Sub


    '=== North Up Values ===
    Private Sub UpdateNorthUpValues_LogTS2(xValue As Double, yValue As Double, Data() As String)
        ' TS2 values are stored without the Txt_dX/Txt_dY offsets that TS1 adds.
        Txt_X2.Text = xValue.ToString("0.000")
        Txt_Y2.Text = yValue.ToString("0.000")
    End Sub

    '=== Local X Array===
    Private Sub UpdateLocalValues_LogTS2(xValue As Double, yValue As Double, Data() As String)
        Dim y = yValue - Txt_LocalY.Text ' Measured values minus the origin.
        Dim x = xValue - Txt_LocalX.Text

        Dim localY = ((Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * y) - (Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * x))
        Dim localX = ((Math.Sin(Txt_LocalAngle.Text * Math.PI / 180) * y) + (Math.Cos(Txt_LocalAngle.Text * Math.PI / 180) * x))

        Txt_X2.Text = (Math.Round(localY, 3)).ToString("0.000")
        Txt_Y2.Text = (Math.Round(localX, 3)).ToString("0.000")

    End Sub

    Public Sub MonitorPlot(PvName As PlotView)

        Dim backgroundColor As Color = Pic_BackColor.BackColor

        Dim textColor As Color = ChooseTextColor(backgroundColor.R, backgroundColor.G, backgroundColor.B)

        ' The panel (alpha 150) and title (alpha 120) are translucent so the plot stays visible
        ' behind them.
        Pnl_XY.BackColor = Color.FromArgb(150, backgroundColor.R, backgroundColor.G, backgroundColor.B)

        Lbl_pnlXYTitle.BackColor = Color.FromArgb(120, backgroundColor.R, backgroundColor.G, backgroundColor.B)
        Lbl_pnlXYTitle.ForeColor = textColor

        Lbl_Target1.ForeColor = textColor
        Lbl_X1.ForeColor = textColor
        Lbl_Y1.ForeColor = textColor

        Lbl_Target2.ForeColor = textColor
        Lbl_X2.ForeColor = textColor
        Lbl_Y2.ForeColor = textColor

        Lbl_TargetD.ForeColor = textColor
        Lbl_Direction.ForeColor = textColor

        Pic_HoiMark.BackColor = backgroundColor
        Pic_HoiMark2.BackColor = backgroundColor

        Chk_Distance1.ForeColor = textColor
        Chk_Distance2.ForeColor = textColor
        Chk_Distance3.ForeColor = textColor
        Chk_Distance4.ForeColor = textColor
        Lbl_Kikakuchi.ForeColor = textColor
        Lbl_KikakuchiM.ForeColor = textColor

        Dim assembly = System.Reflection.Assembly.GetExecutingAssembly()

        ' -1 is opaque white and -16777216 is opaque black. For any other text colour the compass
        ' images are left unchanged.
        If textColor.ToArgb = -1 Then ' White
            '<<Compass of the mark>>
            Pic_HoiMark.Image = New Bitmap(assembly.GetManifestResourceStream("TsApp.CompassW.png"))
            ' A new Bitmap is created on every call. GetManifestResourceStream returns Nothing if
            ' the name does not match an embedded resource, and Bitmap then throws.
            Pic_HoiMark2.Image = New Bitmap(assembly.GetManifestResourceStream("TsApp.CompassW.png"))
        ElseIf textColor.ToArgb = -16777216 Then ' Black
            '<<Compass of the mark>>
            Pic_HoiMark.Image = New Bitmap(assembly.GetManifestResourceStream("TsApp.CompassB.png"))
            Pic_HoiMark2.Image = New Bitmap(assembly.GetManifestResourceStream("TsApp.CompassB.png"))
        End If

        '===Compass rotation ===
        If Rbt_Nup.Checked = True Then
            CompassRotator(0)
        ElseIf Rbt_Local.Checked = True Then
            ' The compass turns opposite to the local angle. The text is converted to a number at
            ' run time.
            CompassRotator(-Txt_LocalAngle.Text)
        End If

        Dim Pvmodel = New PlotModel()
        Pvmodel.Background = ToOxyColor(backgroundColor)
        Pvmodel.PlotAreaBorderThickness = New OxyThickness(1) ' Set the boundary line width
        Pvmodel.PlotAreaBorderColor = ToOxyColor(textColor) ' Set the boundary line color

        Dim majorGridColor = OxyColor.FromAColor(80, ToOxyColor(textColor)) 'Gridline color
        Dim minorGridColor = OxyColor.FromAColor(50, ToOxyColor(textColor)) 'Gridline color

        Dim xAxis = New OxyPlot.Axes.LinearAxis() With {
            .Position = AxisPosition.Left,
            .Font = "HG創英角ｺﾞｼｯｸUB",
            .FontSize = 10,
            .TicklineColor = ToOxyColor(textColor), ' Memori color
            .TextColor = ToOxyColor(textColor), 'Label color
            .Minimum = If(Rbt_Nup.Checked, appSettings.DXFXmin, appSettings.DXFLocalXmin),
            .Maximum = If(Rbt_Nup.Checked, appSettings.DXFXmax, appSettings.DXFLocalXmax),
            .MajorGridlineStyle = If(Chk_Memori.Checked, LineStyle.Solid, LineStyle.None), 'Gridline style
            .MajorGridlineColor = majorGridColor, 'Gridline color
            .MinorGridlineStyle = If(Chk_HojoMemori.Checked, LineStyle.Solid, LineStyle.None), 'Gridline style
            .MinorGridlineColor = minorGridColor 'Gridline color
        }

        Dim yAxis = New OxyPlot.Axes.LinearAxis() With {
            .Position = AxisPosition.Bottom,
            .Font = "HG創英角ｺﾞｼｯｸUB",
            .FontSize = 10,
            .TicklineColor = ToOxyColor(textColor), ' Memori color
            .TextColor = ToOxyColor(textColor), 'Label color
            .Minimum = If(Rbt_Nup.Checked, appSettings.DXFYmin, appSettings.DXFLocalYmin),
            .Maximum = If(Rbt_Nup.Checked, appSettings.DXFYmax, appSettings.DXFLocalYmax),
            .MajorGridlineStyle = If(Chk_Memori.Checked, LineStyle.Solid, LineStyle.None), 'Gridline style
            .MajorGridlineColor = majorGridColor, 'Gridline color
            .MinorGridlineStyle = If(Chk_HojoMemori.Checked, LineStyle.Solid, LineStyle.None), 'Gridline style
            .MinorGridlineColor = minorGridColor 'Gridline color
        }

        Pvmodel.Axes.Add(xAxis)
        Pvmodel.Axes.Add(yAxis)
        ' A new model replaces the old one, so series and annotations added earlier are discarded.
        ' Annotation must run after this assignment.
        PvName.Model = Pvmodel

        ' Cartesian keeps equal scales on both axes, so OxyPlot may widen one range beyond the
        ' configured limits.
        PvName.Model.PlotType = PlotType.Cartesian

        Annotation(PvName.Model)

        ' False means the series data is not refreshed, only redrawn.
        PvName.Model.InvalidatePlot(False)

        '    ===============================================================

        Dim contr As PlotController = New PlotController
        PvName.Controller = contr
        ' Left drag pans and middle click resets the view. Right and X-button single clicks are
        ' unbound, so they do nothing on the plot.
        contr.BindMouseDown(OxyMouseButton.Left, PlotCommands.PanAt)
        contr.UnbindMouseDown(OxyMouseButton.Right, OxyModifierKeys.None, 1)
        contr.UnbindMouseDown(OxyMouseButton.XButton1, OxyModifierKeys.None, 1)
        contr.UnbindMouseDown(OxyMouseButton.XButton2, OxyModifierKeys.None, 1)
        contr.BindMouseDown(OxyMouseButton.Middle, PlotCommands.ResetAt)
    End Sub

End Class
End Namespace
