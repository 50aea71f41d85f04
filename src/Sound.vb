''' <summary>
''' Plays the program's own embedded sounds.
''' </summary>
Public Class Sound
    ''' <summary>
    ''' Plays a WAV resource of the program, such as "ringin.wav", without holding up the window.
    ''' </summary>
    ''' <param name="name">The file name of the resource; its extension is not part of the resource name</param>
    Public Shared Sub PlayWaveResource(name As String)
        Dim player As New System.Media.SoundPlayer(My.Resources.ResourceManager.GetStream(IO.Path.GetFileNameWithoutExtension(name)))
        ' Play loads the stream and returns while the sound plays on another thread.
        player.Play()
    End Sub
End Class
