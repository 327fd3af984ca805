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

    Private ReadOnly f As New Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    Private Function Member(name As String) As Object
        Dim fi = GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(fi IsNot Nothing, fi.GetValue(f), GetType(Form1).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
    End Function

    Private Sub SetField(name As String, value As Object)
        GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, value)
    End Sub

    Private Function Run(name As String, ParamArray args As Object()) As Object
        Return GetType(Form1).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, args)
    End Function

    <Fact>
    Public Sub TimerModeBuffersPartLinesAndTakesOnlyEd0000LinesWithNumbers()
        Dim dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim socat = Process.Start(New ProcessStartInfo("socat", $"pty,raw,echo=0,link={dir}/app pty,raw,echo=0,link={dir}/dev") With {.UseShellExecute = False})
        Try
            For i = 1 To 50
                If File.Exists($"{dir}/app") AndAlso File.Exists($"{dir}/dev") Then Exit For
                Threading.Thread.Sleep(100)
            Next
            f.Pv_Main.Model = New OxyPlot.PlotModel()
            f.Rbt_Nup.Checked = True
            Dim port = CType(Member("PortTS1"), IO.Ports.SerialPort)
            port.PortName = $"{dir}/app"
            port.Open()
            Using device As New FileStream($"{dir}/dev", FileMode.Open, FileAccess.ReadWrite)
                For Each chunk In {"Ed 0000,PT01,0,0,10.5,20.25,0" & vbCrLf & "Ed 0000,PT01,0,0,11", ".5,21.25,0" & vbCrLf & "Ed 0001,PT01,0,0,99,99,0" & vbCrLf & "Ed 0000,PT01,0,0,x,99,0" & vbCrLf}
                    Dim bytes = Encoding.ASCII.GetBytes(chunk)
                    device.Write(bytes, 0, bytes.Length)
                    device.Flush()
                    Threading.Thread.Sleep(300)
                    Run("SerialTimer_Tick", f, EventArgs.Empty)
                    If chunk.StartsWith("Ed 0000,PT01,0,0,10.5") Then
                        Assert.Equal("10.500", f.Txt_X1.Text)
                        Assert.Equal("Ed 0000,PT01,0,0,11", Member("buffer"))
                    End If
                Next
            End Using
            Assert.Equal("11.500", f.Txt_X1.Text)
            Assert.Equal("21.250", f.Txt_Y1.Text)
            Assert.Equal(2, f.Txt_LogTS1.Lines.Count(Function(l) l.StartsWith("Ed 0000")))
        Finally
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
        Run("UpdateLocalValues_LogTS1", 100.0, 201.0, New String() {})
        Assert.Equal("0.500", f.Txt_X1.Text)
        Assert.Equal("1.000", f.Txt_Y1.Text)
    End Sub

    <Fact>
    Public Sub DistanceToTheAlignmentLineAgainstTheThreshold()
        Assert.Equal(Math.Sqrt(2), Form1.GetPerpendicularDistanceToLineFromPoint(New PointF(2, 0), New PointF(0, 0), New PointF(2, 2)), 5)
        Assert.Equal(3.0, Form1.GetPerpendicularDistanceToLineFromPoint(New PointF(1, 3), New PointF(0, 0), New PointF(5, 0)), 5)
        SetField("OpenLoad_flag", 1)
        f.Txt_Kikakuchi.Text = "0.05"
        f.Txt_Distance1.Text = "0.051"
        Assert.Equal(Color.LightPink, f.Txt_Distance1.BackColor)
        f.Txt_Distance1.Text = "0.050"
        Assert.Equal(Color.LightGreen, f.Txt_Distance1.BackColor)
        f.Txt_Distance4.Text = "1.000"
        Assert.Equal(Color.LightPink, f.Txt_Distance4.BackColor)
    End Sub

    <Fact>
    Public Sub WarningLightCommandsFromTheChecklist()
        Dim items = f.Clb_PatoCommond
        Dim formHandle = f.Handle
        Dim handle = items.Handle
        Run("Check0")
        Assert.Equal("@??0??!", f.Txt_PatoCommand.Text)
        items.SetItemChecked(4, True)
        items.SetItemChecked(6, True)
        Application.DoEvents()
        Run("Check0")
        Assert.Equal("@??128!", f.Txt_PatoCommand.Text)
        items.SetItemChecked(4, False)
        items.SetItemChecked(6, False)
        items.SetItemChecked(8, True)
        Application.DoEvents()
        Run("Check0")
        Assert.Equal("@??180!", f.Txt_PatoCommand.Text)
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
        Dim lines = File.ReadAllLines(path, Encoding.GetEncoding(932))
        Assert.Equal("法線名,X1,Y1", lines(0))
        Assert.Equal("法線1,10,10", lines(1))
    End Sub

    <Fact>
    Public Sub SettingsSurviveSaveAndLoad()
        Dim settings = CType(Member("appSettings"), App_Settings)
        settings.Kikakuchi = 0.25
        settings.ZahyoKei = "Local"
        Run("SaveXml")
        settings.Kikakuchi = 9
        SetField("appSettings", New App_Settings)
        Run("LoadXml")
        Dim loaded = CType(Member("appSettings"), App_Settings)
        Assert.Equal(0.25, loaded.Kikakuchi)
        Assert.Equal("Local", loaded.ZahyoKei)
    End Sub
End Class
