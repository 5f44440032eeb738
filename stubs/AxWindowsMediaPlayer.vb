' Stand-in for the Windows Media Player ActiveX control (AxWMPLib), which is part of Windows and
' can't be had here. It holds only what Form1 uses: URL, Ctlcontrols.play/stop, settings.mute and
' OcxState. play() writes "play <URL>" to standard error and plays the WAV with SoundPlayer.
Imports System.ComponentModel
Imports System.IO

Namespace AxWMPLib
    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Public Property OcxState As AxHost.State
        Public Property URL As String = ""
        Public ReadOnly Property Ctlcontrols As New PlayerControls(Me)
        Public ReadOnly Property settings As New PlayerSettings()

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Class PlayerSettings
            Public Property mute As Boolean
        End Class

        Public Class PlayerControls
            Private ReadOnly owner As AxWindowsMediaPlayer
            Private player As Media.SoundPlayer

            Public Sub New(ByVal owner As AxWindowsMediaPlayer)
                Me.owner = owner
            End Sub

            Public Sub play()
                Console.Error.WriteLine("play " & owner.URL)
                ' The URL is a Windows path; SoundPlayer's asynchronous Play ends the process on a
                ' missing file.
                Dim file As String = owner.URL.Replace("\"c, Path.DirectorySeparatorChar)
                If owner.settings.mute OrElse Not IO.File.Exists(file) Then Exit Sub
                player = New Media.SoundPlayer(file)
                player.Play()
            End Sub

            Public Sub [stop]()
                If player IsNot Nothing Then player.Stop()
            End Sub
        End Class
    End Class
End Namespace
