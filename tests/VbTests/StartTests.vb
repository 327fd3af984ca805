Imports System.IO
Imports Xunit

''' <summary>
''' The program started as its users start it: mono TsApp.exe in its own folder, under the test's display.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartWritesSettingsDataAndStaysUp()
        Dim dir = Path.Combine(Path.GetTempPath(), "TsAppStart" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each f In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            If f.EndsWith(".dll") OrElse f.Contains("TsApp.exe") Then File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Dim psi As New ProcessStartInfo("mono", "TsApp.exe") With {.UseShellExecute = False, .WorkingDirectory = dir}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            Try
                Dim expected = {"App_settings.config", "Data/Point.csv", "Data/Target.csv", "Data/Hosen.csv", "Sound/TsAlert.wav", "CsvEditor/SolmebexCsvEditor.exe", "CsvEditor/EncodingOperation.dll"}
                Dim deadline = DateTime.Now.AddSeconds(60)
                While Not expected.All(Function(e) File.Exists(Path.Combine(dir, e))) AndAlso Not p.HasExited AndAlso DateTime.Now < deadline
                    Threading.Thread.Sleep(500)
                End While
                ' Loading the grids and drawing the plots come after the files; the program must still run.
                Threading.Thread.Sleep(5000)
                Assert.False(p.HasExited)
                Assert.All(expected, Sub(e) Assert.True(File.Exists(Path.Combine(dir, e)), e))
                Assert.Contains("法線1,10,10,20,20,2,#FFFF80", File.ReadAllText(Path.Combine(dir, "Data/Hosen.csv"), Text.Encoding.GetEncoding(932)))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Directory.Delete(dir, True)
    End Sub
End Class
