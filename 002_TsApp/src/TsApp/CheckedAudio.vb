' Stand-in for My.Computer.Audio, with the two members Form1 calls. Mono's run-time loads the
' file on a worker thread and throws there, which ends the program; this checks the file on
' the caller's thread and raises what .NET raises, then plays it in the background.
Imports System.IO
Imports System.Media

Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Audio As New CheckedAudio()
    End Class

    Friend Class CheckedAudio
        Private player As SoundPlayer

        ''' <summary>
        ''' Throws FileNotFoundException for a missing file and InvalidOperationException for one
        ''' that is no wave file. Every call plays in the background, as Form1's calls ask.
        ''' </summary>
        Public Sub Play(location As String, playMode As AudioPlayMode)
            If Not File.Exists(location) Then Throw New FileNotFoundException("Please be sure a sound file exists at the specified location.", location)
            Dim header(11) As Byte
            Using stream = File.OpenRead(location)
                stream.Read(header, 0, header.Length)
            End Using
            If Text.Encoding.ASCII.GetString(header, 0, 4) <> "RIFF" OrElse Text.Encoding.ASCII.GetString(header, 8, 4) <> "WAVE" Then
                Throw New InvalidOperationException("The file located at " & location & " is not a valid wave file.")
            End If
            [Stop]()
            player = New SoundPlayer(location)
            player.Load()
            player.Play()
        End Sub

        Public Sub [Stop]()
            If player IsNot Nothing Then player.Stop()
        End Sub
    End Class
End Namespace
