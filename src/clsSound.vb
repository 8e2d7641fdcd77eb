' Plays a sound file, given its path, through SoundPlayer.Play.
Imports System.Windows.Forms
Imports System.Media

Public Class clsSound

    Public Sub PlaySoundFile(ByVal sPathName As String)

        Dim soundPlayer As New SoundPlayer(sPathName)

        soundPlayer.Play()

    End Sub

End Class
