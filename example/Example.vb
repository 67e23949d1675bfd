' Plays the files named on the command line through IiTunes, and prints what the player reports.
Module Example
    Sub Main(files As String())
        Dim journal As New List(Of String)
        ' The stand-in player from stubs/; on Windows a caller gets this object from the player's
        ' COM registration instead, and casts it to IiTunes the same way.
        Dim player = CType(StandInPlayer.Attach(journal), IiTunes)
        For Each file In files
            player.PlayFile(file)
        Next
        Console.WriteLine("Version: " & player.Version)
        Console.WriteLine("State: " & player.PlayerState.ToString())
        Dim highID, lowID As Integer
        player.GetITObjectPersistentIDs(player.CurrentTrack, highID, lowID)
        Console.WriteLine("Current track's persistent ID: " & ((CLng(highID) << 32) Or (CLng(lowID) And &HFFFFFFFFL)))
        player.SoundVolume = 40
        Console.WriteLine("Volume: " & player.SoundVolume)
        player.CreatePlaylist("Example")
        Console.WriteLine("Journal:")
        For Each line In journal
            Console.WriteLine("  " & line)
        Next
    End Sub
End Module
