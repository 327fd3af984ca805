Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports TsApp
Imports Xunit

''' <summary>
''' The rules the monitoring jobs rest on, run on a main form that is built but not started.
''' </summary>
<Collection("Form1")>
Public Class RuleTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own
    ''' unstarted Form1, which Dispose releases afterwards; the Collection attribute keeps these
    ''' tests from running in parallel with one another.
    ''' </summary>
    Private ReadOnly f As New Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Looks for a non-public instance field first and falls back to a non-public property; if
    ''' neither exists, GetProperty returns Nothing and the GetValue call throws.
    ''' </summary>
    Private Function Member(name As String) As Object
        Dim fi = GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(fi IsNot Nothing, fi.GetValue(f), GetType(Form1).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
    End Function

    Private Sub SetField(name As String, value As Object)
        ' Only fields can be set; a name that matches no non-public instance field throws a
        ' NullReferenceException.
        GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, value)
    End Sub

    Private Function Run(name As String, ParamArray args As Object()) As Object
        ' Public methods are included so handlers of either visibility can be called; args must
        ' match the parameters, and an exception thrown inside arrives wrapped in a
        ' TargetInvocationException.
        Return GetType(Form1).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, args)
    End Function

    ''' <summary>
    ''' A pseudo-terminal pair from socat: the program opens dir/app, the test plays the device on dir/dev.
    ''' </summary>
    Private Shared Function PtyPair(ByRef dir As String) As Process
        ' Each call gets a fresh directory, so two pairs never share link names; the path goes
        ' back through the ByRef argument.
        dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' raw,echo=0 on both ends makes bytes pass unchanged and stops the device end from echoing
        ' what the program sends.
        Dim socat = Process.Start(New ProcessStartInfo("socat", $"pty,raw,echo=0,link={dir}/app pty,raw,echo=0,link={dir}/dev") With {.UseShellExecute = False})
        ' Waits at most 50 × 100 ms = 5 s for both links; if they never appear, the loop just ends
        ' and the caller fails when it opens the path.
        For i = 1 To 50
            If File.Exists($"{dir}/app") AndAlso File.Exists($"{dir}/dev") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return socat
    End Function

    ''' <summary>
    ''' Runs a handler and closes each message box it opens, returning how many there were.
    ''' </summary>
    Private Function BoxesWhile(name As String) As Integer
        Dim boxes = 0
        ' A Windows Forms timer only ticks while messages are pumped, so it fires while a box's
        ' modal loop runs inside the handler.
        Using closer As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' ToList takes a snapshot first, because closing a form
                                        ' changes Application.OpenForms during the loop. Any
                                        ' visible form other than f counts as a box, and a closed
                                        ' one is not counted again on a later tick.
                                        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(o) o IsNot f AndAlso o.Visible).ToList()
                                            boxes += 1
                                            box.Close()
                                        Next
                                    End Sub
            closer.Start()
            Run(name, f, EventArgs.Empty)
        End Using
        Return boxes
    End Function

    <Fact>
    Public Sub TimerModeBuffersPartLinesAndTakesOnlyEd0000LinesWithNumbers()
        Dim dir As String = Nothing
        Dim socat = PtyPair(dir)
        Try
            f.Pv_Main.Model = New OxyPlot.PlotModel()
            f.Rbt_Nup.Checked = True
            ' The form's own port object is pointed at the pty so the tick reads real bytes.
            Dim port = CType(Member("PortTS1"), IO.Ports.SerialPort)
            port.PortName = $"{dir}/app"
            port.Open()
            Using device As New FileStream($"{dir}/dev", FileMode.Open, FileAccess.ReadWrite)
                ' A read may also end right after a record's header.
                For Each chunk In {"Ed 0000,PT01,0,0,10.5,20.25,0" & vbCrLf & "Ed 0000,PT01,0,0,11", ".5,21.25,0" & vbCrLf & "Ed 0001,PT01,0,0,99,99,0" & vbCrLf & "Ed 0000,PT01,0,0,x,99,0" & vbCrLf & "Ed 0000", ",PT01,0,0,12.5,22.25,0" & vbCrLf}
                    Dim bytes = Encoding.ASCII.GetBytes(chunk)
                    device.Write(bytes, 0, bytes.Length)
                    device.Flush()
                    ' The pause lets the written bytes reach the port before the handler reads
                    ' them.
                    Threading.Thread.Sleep(300)
                    ' The tick handler is called by hand, so each call sees exactly one chunk.
                    Run("SerialTimer_Tick", f, EventArgs.Empty)
                    If chunk.StartsWith("Ed 0000,PT01,0,0,10.5") Then
                        Assert.Equal("10.500", f.Txt_X1.Text)
                        Assert.Equal("Ed 0000,PT01,0,0,11", Member("buffer"))
                    End If
                Next
            End Using
            Assert.Equal("12.500", f.Txt_X1.Text)
            Assert.Equal("22.250", f.Txt_Y1.Text)
            ' Four Ed 0000 records are sent but only three have numbers, and three must be in the
            ' log.
            Assert.Equal(3, f.Txt_LogTS1.Lines.Count(Function(l) l.StartsWith("Ed 0000")))
            ' The log keeps its last 100 lines.
            Using device As New FileStream($"{dir}/dev", FileMode.Open, FileAccess.ReadWrite)
                ' 101 full lines arrive in one write, one more than the log keeps.
                Dim bytes = Encoding.ASCII.GetBytes(String.Concat(Enumerable.Repeat("Ed 0000,PT01,0,0,1,2,0" & vbCrLf, 101)))
                device.Write(bytes, 0, bytes.Length)
                device.Flush()
                Threading.Thread.Sleep(300)
                Run("SerialTimer_Tick", f, EventArgs.Empty)
            End Using
            ' The range allows for a trailing line break adding or removing one element of Lines.
            Assert.InRange(f.Txt_LogTS1.Lines.Length, 99, 101)
            ' TS2 keeps a record split over two reads until its line ends.
            port.Close()
            Dim port2 = CType(Member("PortTS2"), IO.Ports.SerialPort)
            port2.PortName = $"{dir}/app"
            port2.Open()
            Using device As New FileStream($"{dir}/dev", FileMode.Open, FileAccess.ReadWrite)
                ' The split falls inside the Y value, so 30.25 appears only if both reads are
                ' joined; the line ends with a lone CR.
                For Each chunk In {"Ed 0000,PT02,0,0,12.5,3", "0.25,0" & vbCr}
                    Dim bytes = Encoding.ASCII.GetBytes(chunk)
                    device.Write(bytes, 0, bytes.Length)
                    device.Flush()
                    Threading.Thread.Sleep(300)
                    Run("UpdateTxt_LogTS2")
                Next
            End Using
            port2.Close()
            Assert.Equal("12.500", f.Txt_X2.Text)
            Assert.Equal("30.250", f.Txt_Y2.Text)
        Finally
            ' Runs even after a failed assert, so the port is released before socat is killed.
            CType(Member("PortTS1"), IO.Ports.SerialPort).Close()
            socat.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub LocalAxesRotateAboutTheOriginThenAddTheCorrections()
        f.Txt_LocalX.Text = "100"
        f.Txt_LocalY.Text = "200"
        f.Txt_LocalAngle.Text = "90"
        f.Txt_dX.Text = "0.5"
        f.Txt_dY.Text = "0"
        ' With origin (100,200), angle 90 and corrections (0.5, 0), the point (100,201) must read
        ' as X 0.500 and Y 1.000; the empty array is the third argument.
        Run("UpdateLocalValues_LogTS1", 100.0, 201.0, New String() {})
        Assert.Equal("0.500", f.Txt_X1.Text)
        Assert.Equal("1.000", f.Txt_Y1.Text)
    End Sub

    <Fact>
    Public Sub DistanceToTheAlignmentLineAgainstTheThreshold()
        ' (2,0) lies √2 from the diagonal through (0,0) and (2,2); the next two cases are a
        ' horizontal line at distance 3 and a vertical line at distance 2, each compared to 5
        ' decimal places.
        Assert.Equal(Math.Sqrt(2), Form1.GetPerpendicularDistanceToLineFromPoint(New PointF(2, 0), New PointF(0, 0), New PointF(2, 2)), 5)
        Assert.Equal(3.0, Form1.GetPerpendicularDistanceToLineFromPoint(New PointF(1, 3), New PointF(0, 0), New PointF(5, 0)), 5)
        Assert.Equal(2.0, Form1.GetPerpendicularDistanceToLineFromPoint(New PointF(3, 5), New PointF(1, 0), New PointF(1, 10)), 5)
        f.Rbt_Nup.Checked = True
        SetField("OpenLoad_flag", 1)
        f.Txt_Kikakuchi.Text = "0.05"
        ' The colour follows the text with no further call: 0.051 is over the 0.05 threshold and
        ' turns pink, while exactly 0.050 stays green.
        f.Txt_Distance1.Text = "0.051"
        Assert.Equal(Color.LightPink, f.Txt_Distance1.BackColor)
        f.Txt_Distance1.Text = "0.050"
        Assert.Equal(Color.LightGreen, f.Txt_Distance1.BackColor)
        f.Txt_Distance4.Text = "1.000"
        Assert.Equal(Color.LightPink, f.Txt_Distance4.BackColor)
        ' An outline row with an empty corner name gets no label, and one checked before an empty
        ' row draws nothing.
        Dim target = f.Dgv_Target
        ' Columns are added in this order so the Rows.Add values below land under the matching
        ' headers.
        For Each h In {"次点と結線", "X", "Y", "線太さ", "色", "角の名前"}
            target.Columns.Add(h, h)
        Next
        ' The first row has a DBNull corner name; the third row is checked and sits just before
        ' the unchecked empty row.
        target.Rows.Add(True, "3", "0", "1", "#FF0000", DBNull.Value)
        target.Rows.Add(True, "5", "10", "1", "#FF0000", "B")
        target.Rows.Add(True, "0", "0", "1", "#FF0000", "A")
        target.Rows.Add(False, "", "", "", "", "")
        f.Txt_Target1X.Text = "0"
        f.Txt_Target1Y.Text = "0"
        Run("MonitorPlotTargetSeries", New OxyPlot.PlotModel(), 0.0, 0.0, 0.0)
        Assert.Single(CType(Member("polygon1List"), IEnumerable).Cast(Of Object)())
        ' One named corner fills one slot; an alignment row needs both of its points.
        Dim hosen = f.Dgv_Hosen
        hosen.Columns.Clear()
        For Each h In {"法線名", "X1", "Y1", "X2", "Y2", "線太さ", "色"}
            hosen.Columns.Add(h, h)
        Next
        ' Row 0 is a full line from (0,0) to (10,0); row 1 lacks its second point.
        hosen.Rows.Add("法線1", "0", "0", "10", "0", "2", "#FFFF80")
        hosen.Rows.Add("法線2", "0", "0", "", "", "2", "#FFFF80")
        f.Lbl_idx.Text = "0"
        f.Chk_Distance1.Checked = True
        Run("Alarm")
        ' The named corner B at (5,10) lies 10 from row 0's line, so the expected 10.000 is B's
        ' distance.
        Assert.Equal("10.000", f.Txt_Distance1.Text)
        f.Lbl_idx.Text = "1"
        Dim model As New OxyPlot.PlotModel()
        ' With row 1 selected, the incomplete line must add no annotation.
        Run("Hosen", model, Color.White)
        Assert.Empty(model.Annotations)
    End Sub

    <Fact>
    Public Sub WarningLightCommandsFromTheChecklist()
        Dim items = f.Clb_PatoCommand
        ' Reading Handle creates the windows of the form and the list although the form is never
        ' shown.
        Dim formHandle = f.Handle
        Dim handle = items.Handle
        Run("MakePatoCommand")
        Assert.Equal("@??0??!", f.Txt_PatoCommand.Text)
        items.SetItemChecked(4, True)
        items.SetItemChecked(6, True)
        ' Lets queued messages from the check changes be handled before the command is built.
        Application.DoEvents()
        Run("MakePatoCommand")
        Assert.Equal("@??128!", f.Txt_PatoCommand.Text)
        items.SetItemChecked(4, False)
        items.SetItemChecked(6, False)
        items.SetItemChecked(8, True)
        Application.DoEvents()
        Run("MakePatoCommand")
        Assert.Equal("@??180!", f.Txt_PatoCommand.Text)
        ' The light is connected only with a baud rate, and after a stop the next alarm lights it
        ' again. The sound button with no file says so.
        Dim dir As String = Nothing
        Dim socat = PtyPair(dir)
        Try
            f.Cmb_PortName3.Text = $"{dir}/app"
            f.Cmb_BaudRate3.Text = ""
            ' An empty baud rate must give exactly one box.
            Assert.Equal(1, BoxesWhile("ConnectPort3"))
            f.Cmb_BaudRate3.Text = "9600"
            f.Txt_PatoOFF.Text = "OFF;"
            f.Txt_PatoNG.Text = "NG;"
            f.Txt_SoundDir.Text = ""
            f.Txt_Kikakuchi.Text = "0.05"
            f.Chk_UsePato.Checked = True
            ' A distance of 1.0 is over the 0.05 threshold, so Beep has an alarm to report.
            CType(Member("AlarmDistance"), List(Of Double)).Add(1.0)
            Dim sent As New StringBuilder()
            Using device As New FileStream($"{dir}/dev", FileMode.Open, FileAccess.ReadWrite)
                For round = 1 To 2
                    Run("ConnectPort3", f, EventArgs.Empty)
                    Run("Beep")
                    Run("Btn_MStop_Click", f, EventArgs.Empty)
                    Threading.Thread.Sleep(300)
                    ' One Read takes whatever has arrived; the 11 bytes of a round fit in 64.
                    Dim buffer(63) As Byte
                    sent.Append(Encoding.ASCII.GetString(buffer, 0, device.Read(buffer, 0, buffer.Length)))
                    ' The device must see OFF;NG;OFF; once per round, so the second round proves a
                    ' stop does not block the next NG.
                    Assert.Equal(String.Concat(Enumerable.Repeat("OFF;NG;OFF;", round)), sent.ToString())
                Next
            End Using
            ' With no sound folder set, the play button must show exactly one box.
            Assert.Equal(1, BoxesWhile("Btn_SoundPlay_Click"))
        Finally
            CType(Member("PortPATO"), IO.Ports.SerialPort).Close()
            socat.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub GridSavesAsShiftJisCsvWithItsHeader()
        Dim grid = f.Dgv_Hosen
        grid.Columns.Clear()
        For Each h In {"法線名", "X1", "Y1"}
            grid.Columns.Add(h, h)
        Next
        grid.Rows.Add("法線1", "10", "10")
        Dim path = IO.Path.GetTempFileName()
        Run("CsvFileSave", grid, path)
        ' Code page 932 is Shift-JIS; the first line must be the header texts.
        Dim lines = File.ReadAllLines(path, Encoding.GetEncoding(932))
        Assert.Equal("法線名,X1,Y1", lines(0))
        Assert.Equal("法線1,10,10", lines(1))
    End Sub

    <Fact>
    Public Sub SettingsSurviveSaveAndLoad()
        Dim settings = CType(Member("appSettings"), App_Settings)
        settings.Kikakuchi = 0.25
        settings.ZahyoKei = "Local"
        settings.HikiAngle = 0
        Run("SaveXml")
        ' The start's update of the file keeps a saved zero.
        App_Settings.UpdateXmlFile(CStr(Member("fileName")))
        settings.Kikakuchi = 9
        ' The old object is changed and then replaced, so the loaded values can only come from the
        ' file.
        SetField("appSettings", New App_Settings)
        Run("LoadXml")
        Dim loaded = CType(Member("appSettings"), App_Settings)
        Assert.Equal(0.25, loaded.Kikakuchi)
        Assert.Equal("Local", loaded.ZahyoKei)
        Assert.Equal(0, loaded.HikiAngle)
        ' The angle from two targets and the fixed angle are saved and shown apart, with no
        ' outline rows yet.
        f.Txt_Target1X.Text = "0"
        f.Txt_Target1Y.Text = "0"
        f.Txt_Target2X.Text = "0"
        ' Target 2 lies straight along +Y from target 1, and this pair must show as -90, apart
        ' from the fixed 15.
        f.Txt_Target2Y.Text = "1"
        f.Txt_TargetAngle.Text = "15"
        f.Pv_Target.Model = New OxyPlot.PlotModel()
        Run("Btn_TargetOK_Click", f, EventArgs.Empty)
        Run("SaveXml")
        ' Cleared so the -90 checked below must come from loading the settings.
        f.Txt_onTargetAngle.Text = ""
        Run("AppSettings_Load")
        Assert.Equal("-90", f.Txt_onTargetAngle.Text)
        Assert.Equal("15", f.Txt_TargetAngle.Text)
    End Sub
End Class
