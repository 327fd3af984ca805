' Handles the form's device settings: it saves and loads the shared appSettings object as XML in
' fileName, builds and tests the serial command for the signal tower, picks and previews an alert
' WAV file, sets the window caption, and supplies color helpers. The tower command is built in
' Txt_PatoCommand from the checklist. It is then either written to PortPATO as a test or copied
' into the OK and NG boxes. The color functions are shared and keep no state; luminance feeds both
' the contrast ratio and the choice of black or white text.
Imports System.IO
Imports System.IO.Ports
Imports System.Media
Imports System.Text
Imports System.Xml.Serialization
Imports System.Linq

Imports OxyPlot
Imports OxyPlot.Axes
Imports OxyPlot.Series
Imports OxyPlot.WindowsForms

Namespace TsApp
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Delegate Sub myDelegate

#Region "フォーム"


    ''' <summary>
    ''' Overwrites the whole file with the current appSettings as UTF-8 without a byte-order mark;
    ''' serializer and I/O exceptions reach the caller.
    ''' </summary>
    Private Sub SaveXml()
        Dim serializer As New XmlSerializer(GetType(App_Settings))
        Using writer As New StreamWriter(fileName, False, New UTF8Encoding(False))
            serializer.Serialize(writer, appSettings)
            writer.Close()
        End Using
    End Sub

    ''' <summary>
    ''' When the file exists its contents replace appSettings and are written straight back, so the
    ''' file matches every serializable member of App_Settings; without a file, one is created from
    ''' whatever appSettings already holds.
    ''' </summary>
    Private Sub LoadXml()
        If File.Exists(fileName) Then
            Dim serializer As New XmlSerializer(GetType(App_Settings))
            Using reader As New StreamReader(fileName, New UTF8Encoding(False))
                appSettings = CType(serializer.Deserialize(reader), App_Settings)
                reader.Close()
            End Using

            SaveXml()
        Else
            SaveXml()

        End If

    End Sub
#End Region

#Region "パトライト"
    ''' <summary>
    ''' Builds the tower command from the checklist as its items name them. Item 0 is never read;
    ''' items 1-3 light red, yellow and green, 4 and 5 sound the two alarms, and 6-8 flash the lamps.
    ''' </summary>
    Private Sub MakePatoCommand()
        ' The flags are Strings so that assigning 1 or 0 stores the digit characters that are
        ' joined into the binary text below.
        Dim Alarm1 As String
        Dim Green As String
        Dim Yellow As String
        Dim Red As String
        Dim Green_Flash As String
        Dim Yellow_Flash As String
        Dim Red_Flash As String
        Dim Alarm2 As String

        If Clb_PatoCommand.GetItemChecked(1) Then
            Red = 1
        Else
            Red = 0
        End If
        If Clb_PatoCommand.GetItemChecked(2) Then
            Yellow = 1
        Else
            Yellow = 0
        End If
        If Clb_PatoCommand.GetItemChecked(3) Then
            Green = 1
        Else
            Green = 0
        End If
        If Clb_PatoCommand.GetItemChecked(4) Then
            Alarm1 = 1
        Else
            Alarm1 = 0
        End If
        If Clb_PatoCommand.GetItemChecked(5) Then
            Alarm2 = 1
        Else
            Alarm2 = 0
        End If
        If Clb_PatoCommand.GetItemChecked(6) Then
            Red_Flash = 1
        Else
            Red_Flash = 0
        End If
        If Clb_PatoCommand.GetItemChecked(7) Then
            Yellow_Flash = 1
        Else
            Yellow_Flash = 0
        End If
        If Clb_PatoCommand.GetItemChecked(8) Then
            Green_Flash = 1
        Else
            Green_Flash = 0
        End If

        ' The binary text is parsed in base 2 and turned into decimal text, which becomes an
        ' Integer again on assignment.
        Dim commandH As Integer
        Dim commandL As Integer
        ' The "0011" prefix keeps each byte in 48..63, a printable character from "0" to "?". For
        ' example, green flashing with the second alarm gives "00111001" = 57, which is "9".
        commandH = Convert.ToString(Convert.ToInt32("0011" & Green_Flash & Yellow_Flash & Red_Flash & Alarm2, 2), 10)
        commandL = Convert.ToString(Convert.ToInt32("0011" & Alarm1 & Green & Yellow & Red, 2), 10)

        ' With nothing checked both bytes are 48, and the command takes the "0" form with "??" in
        ' place of the two characters; red alone gives commandH 48 and commandL 49, so "@??101!".
        If commandH = 48 And commandL = 48 Then
            Txt_PatoCommand.Text = "@" & "??" & "0" & "??" & "!"
        Else
            Txt_PatoCommand.Text = "@" & "??" & "1" & Chr(commandH) & Chr(commandL) & "!"
        End If
    End Sub

    Private Sub Btn_PatoTest_Click(sender As Object, e As EventArgs) Handles Btn_PatoTest.Click
        Try
            ' Sends the text as it stands; only InvalidOperationException, raised when the port is
            ' not open, is caught, so other write errors propagate.
            PortPATO.Write(Txt_PatoCommand.Text)
        Catch ex As InvalidOperationException
            MessageBox.Show("パトライトが接続されていません。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Btn_PatoNGCommand_Click(sender As Object, e As EventArgs) Handles Btn_PatoNGCommand.Click
        ' Copies the command as it is now; later checklist changes do not alter the stored NG
        ' text.
        Txt_PatoNG.Text = Txt_PatoCommand.Text
    End Sub

    Private Sub Btn_PatoOKCommand_Click(sender As Object, e As EventArgs) Handles Btn_PatoOKCommand.Click
        Txt_PatoOK.Text = Txt_PatoCommand.Text
    End Sub
#End Region

#Region "サウンド"
    Private Sub Btn_SoundDir_Click(sender As Object, e As EventArgs) Handles Btn_SoundDir.Click
        Dim dialog As New OpenFileDialog()

        dialog.Filter = "WAVファイル(*.wav)|*.wav"
        dialog.FilterIndex = 1

        dialog.InitialDirectory = "C:\WINDOWS\Media"

        dialog.Title = "音声ファイルを選択してください"

        dialog.RestoreDirectory = True

        ' Playing the file serves as the check: Txt_SoundDir changes only if Play does not throw,
        ' and the sound keeps playing in the background.
        If dialog.ShowDialog() = DialogResult.OK Then
            Try
                My.Computer.Audio.Play(dialog.FileName, AudioPlayMode.Background)
                Txt_SoundDir.Text = dialog.FileName
            Catch ex As Exception
                MessageBox.Show("選択したファイルは音声ファイルではありません。", "NG", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    Private Sub Btn_SoundDefault_Click(sender As Object, e As EventArgs) Handles Btn_SoundDefault.Click
        ' The path is joined by plain concatenation, so it depends on BaseDirectory ending with a
        ' separator; the file's existence is not checked here.
        Txt_SoundDir.Text = AppDomain.CurrentDomain.BaseDirectory & "Sound\TsAlert.wav"
    End Sub

    Private Sub Btn_SoundPlay_Click(sender As Object, e As EventArgs) Handles Btn_SoundPlay.Click
        Try
            ' Plays whatever the text box holds, which may have been typed by hand; a missing or
            ' non-WAV path lands in the catch.
            My.Computer.Audio.Play(Txt_SoundDir.Text, AudioPlayMode.Background)
        Catch ex As Exception
            MessageBox.Show("選択したファイルは音声ファイルではありません。", "NG", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_SoundStop_Click(sender As Object, e As EventArgs) Handles Btn_SoundStop.Click
        ' Stops any background sound started by the play buttons.
        My.Computer.Audio.Stop()
    End Sub
#End Region

#Region "パラメーター"
    Private Sub Btn_AppTitle_Click(sender As Object, e As EventArgs) Handles Btn_AppTitle.Click
        ' Replaces the whole caption each time, so repeated clicks do not stack suffixes.
        Me.Text = "TS_App" & " - " & Txt_AppTitle.Text
    End Sub
#End Region

#Region "色"
    Public Shared Function ToOxyColor(color As Color) As OxyColor
        ' Copies alpha and all three color channels unchanged.
        Return OxyColor.FromArgb(color.A, color.R, color.G, color.B)
    End Function

    Public Shared Function RelativeLuminance(R As Byte, G As Byte, B As Byte) As Double
        Dim toLinear As Func(Of Byte, Double) =
            Function(rgb As Byte)
                ' Each channel is scaled to 0..1 and made linear: small values use the straight
                ' segment and the rest the 2.4 power curve. The weighted sum is 0 for black and 1
                ' for white.
                Dim c As Double = rgb / 255
                If c <= 0.03928 Then
                    Return c / 12.92
                End If
                Return Math.Pow((c + 0.055) / 1.055, 2.4)
            End Function
        Return 0.2126 * toLinear(R) + 0.7152 * toLinear(G) + 0.0722 * toLinear(B)
    End Function

    Public Shared Function RelativeLuminanceRatio(relativeLuminance1 As Double, relativeLuminance2 As Double) As Double
        ' The lighter luminance is always the numerator, so the result is at least 1; white
        ' against black gives 1.05 / 0.05 = 21.
        Return (Math.Max(relativeLuminance1, relativeLuminance2) + 0.05) / (Math.Min(relativeLuminance1, relativeLuminance2) + 0.05)
    End Function

    Public Shared Function ChooseTextColor(R As Byte, G As Byte, B As Byte) As Color
        ' At this luminance the contrast with black, (L+0.05)/0.05, equals the contrast with
        ' white, 1.05/(L+0.05), both about 4.58. The color giving the higher contrast is returned,
        ' and a tie goes to black.
        If RelativeLuminance(R, G, B) >= 0.17912878474779 Then
            Return Color.Black
        Else
            Return Color.White
        End If
    End Function
#End Region

End Class

End Namespace
