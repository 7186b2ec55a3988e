' Stand-in for the music players that SmartLyrics follows (Windows Media Player and the two
' Audiomanagers), none of which runs here. "NowPlaying wmp|am|am2d ARTIST TITLE" writes the song
' as playing where that player writes it in the registry.
Imports Microsoft.Win32

Public Module NowPlaying

    Public Sub Main(ByVal args() As String)
        Dim key As RegistryKey = Nothing
        Dim artistName As String = "artist"
        Dim titleName As String = "title"

        Select Case args(0)
            Case "wmp"
                key = Registry.CurrentUser.CreateSubKey("System\State\MediaPlayer")
                artistName = "WM/AlbumArtist"
                titleName = "Title"
            Case "am"
                key = Registry.LocalMachine.CreateSubKey("Software\HTC\AudioManager_Eng\information")
            Case "am2d"
                key = Registry.LocalMachine.CreateSubKey("Software\HTC\Audiomanager\information")
        End Select

        key.SetValue(artistName, args(1))
        key.SetValue(titleName, args(2))
        key.Close()
    End Sub
End Module
