' Stand-in for Windows Media Player, a device that is not rebuilt here: it says on the console what
' it would play, and nothing more.
Namespace WMPLib
    Public Class WindowsMediaPlayerClass
        Public Property URL As String

        Public Sub play()
            Console.WriteLine("WindowsMediaPlayer: play " & URL)
        End Sub
    End Class
End Namespace
