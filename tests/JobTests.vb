' One test a job of ../shared/JOBS.md: each attaches to the stand-in player, casts it to IiTunes,
' calls it, and reads back through IiTunes or the stand-in's journal.
Imports iTunesLib.ITPlayerState
Imports Xunit

Public Class JobTests
    Private ReadOnly Journal As New List(Of String)
    ''' <summary>
    ''' xUnit builds a new JobTests for each Fact, so every test starts with an empty Journal and
    ''' its own attached player.
    ''' </summary>
    Private ReadOnly Player As IiTunes = CType(StandInPlayer.Attach(Journal), IiTunes)

    ''' <summary>
    ''' Joins the two 32-bit halves into one 64-bit key that tests compare. The low half is masked
    ''' so its sign does not spill into the high bits: with high 1 and low -1 the result is
    ''' 4294967296 + 4294967295 = 8589934591, whereas without the mask the Or would give -1.
    ''' </summary>
    Private Function IdOf(item As Object) As Long
        Dim highID, lowID As Integer
        Player.GetITObjectPersistentIDs(item, highID, lowID)
        Return (CLng(highID) << 32) Or (CLng(lowID) And &HFFFFFFFFL)
    End Function

    ''' <summary>
    ''' Reads PlayerState right after each call so that a wrong transition fails at the step that
    ''' caused it.
    ''' </summary>
    Private Sub Expect(state As ITPlayerState)
        Assert.Equal(state, Player.PlayerState)
    End Sub

    <Fact>
    Public Sub ChecksThePlayerAndItsSettings()
        Assert.Equal("12.13.0", Player.Version)
        ' The version is 12.13, so minor 4 is accepted and minor 14 is not.
        Assert.True(Player.CheckVersion(12, 4))
        Assert.False(Player.CheckVersion(12, 14))
        Player.ForceToForegroundOnDialog = True
        Assert.True(Player.ForceToForegroundOnDialog)
        Assert.False(Player.AppCommandMessageProcessingEnabled)
        Player.SetOptions(3)
        Player.Quit()
        ' Skip(Count - 2) keeps only the last two journal entries, so this checks both the order
        ' and that Quit was recorded after SetOptions.
        Assert.Equal({"SetOptions(3)", "Quit()"}, Journal.Skip(Journal.Count - 2))
    End Sub

    <Fact>
    Public Sub ControlsPlayback()
        Player.PlayFile("/music/a.mp3") : Expect(ITPlayerStatePlaying)
        ' Pause and the second PlayPause both lead to ITPlayerStateStopped, because this player
        ' has no separate paused state.
        Player.Pause() : Expect(ITPlayerStateStopped)
        Player.PlayPause() : Expect(ITPlayerStatePlaying)
        Player.PlayPause() : Expect(ITPlayerStateStopped)
        Player.Play() : Expect(ITPlayerStatePlaying)
        Player.FastForward() : Expect(ITPlayerStateFastForward)
        Player.Rewind() : Expect(ITPlayerStateRewind)
        Player.Stop() : Expect(ITPlayerStateStopped)
        Player.Resume() : Expect(ITPlayerStatePlaying)
        Player.PlayerPosition = 42
        Assert.Equal(42, Player.PlayerPosition)
        ' An empty path must be rejected with ArgumentException rather than changing the current
        ' track.
        Assert.Throws(Of ArgumentException)(Sub() Player.PlayFile(""))
    End Sub

    <Fact>
    Public Sub MovesBetweenTracks()
        Dim tracks As New List(Of Long)
        For Each file In {"/music/a.mp3", "/music/b.mp3", "/music/c.mp3"}
            Player.PlayFile(file)
            tracks.Add(IdOf(Player.CurrentTrack))
        Next
        ' After three PlayFile calls the current track is the third, so two PreviousTrack calls
        ' reach the first.
        Player.PreviousTrack()
        Player.PreviousTrack()
        Assert.Equal(tracks(0), IdOf(Player.CurrentTrack))
        Player.NextTrack()
        Assert.Equal(tracks(1), IdOf(Player.CurrentTrack))
        ' BackTrack depends on the position. At 30 it restarts the same track and sets the
        ' position to 0, and at 0 the next BackTrack moves to the previous track.
        Player.PlayerPosition = 30
        Player.BackTrack()
        Assert.Equal(tracks(1), IdOf(Player.CurrentTrack))
        Assert.Equal(0, Player.PlayerPosition)
        Player.BackTrack()
        Assert.Equal(tracks(0), IdOf(Player.CurrentTrack))
        ' Playing files leaves the library playlist as the current playlist.
        Assert.Equal(IdOf(Player.LibraryPlaylist), IdOf(Player.CurrentPlaylist))
    End Sub

    <Fact>
    Public Sub ReadsAndPressesThePlayersButtons()
        Player.PlayFile("/music/a.mp3")
        Player.PlayFile("/music/b.mp3")
        Dim previousEnabled, nextEnabled As Boolean, middle As ITPlayButtonState
        Player.GetPlayerButtonsState(previousEnabled, middle, nextEnabled)
        ' The second file is last and playing, so Previous is enabled, the middle button offers
        ' pause and Next is disabled.
        Assert.Equal((True, ITPlayButtonState.ITPlayButtonStatePauseEnabled, False), (previousEnabled, middle, nextEnabled))
        Player.PlayerButtonClicked(ITPlayerButton.ITPlayerButtonPrevious, 4)
        Assert.Contains("PlayerButtonClicked(ITPlayerButtonPrevious, 4)", Journal)
        Player.GetPlayerButtonsState(previousEnabled, middle, nextEnabled)
        ' Clicking Previous moves to the first track, which flips both side buttons.
        Assert.Equal((False, True), (previousEnabled, nextEnabled))
        Dim playlist = Player.CreatePlaylist("Mix")
        Assert.True(Player.CanSetShuffle(playlist))
        Assert.True(Player.CanSetSongRepeat(playlist))
        Assert.False(Player.CanSetShuffle(Nothing))
        Assert.False(Player.CanSetSongRepeat(Nothing))
        ' The journal records property reads with a get_ prefix and the argument's description.
        ' The created playlist shows as "playlist 2" and Nothing shows as "(empty)".
        Assert.Equal({"get_CanSetShuffle(playlist 2)", "get_CanSetSongRepeat(playlist 2)", "get_CanSetShuffle((empty))",
                      "get_CanSetSongRepeat((empty))"}, Journal.Skip(Journal.Count - 4))
    End Sub

    <Fact>
    Public Sub SetsTheSound()
        Player.SoundVolume = 30
        Assert.Equal(30, Player.SoundVolume)
        Player.SoundVolume = 70
        Assert.Equal(70, Player.SoundVolume)
        Player.Mute = True
        Assert.True(Player.Mute)
        Assert.True(Player.SoundVolumeControlEnabled)
    End Sub

    <Fact>
    Public Sub OpensStreamsAndReachesStoreAndPodcasts()
        Player.OpenURL("http://radio.test/live/jazz")
        ' The stream title is taken from the last path segment of the URL, with any extension
        ' kept.
        Assert.Equal(("http://radio.test/live/jazz", "jazz"), (Player.CurrentStreamURL, Player.CurrentStreamTitle))
        Player.OpenURL("http://radio.test/news.mp3")
        Assert.Equal(("http://radio.test/news.mp3", "news.mp3"), (Player.CurrentStreamURL, Player.CurrentStreamTitle))
        Player.GotoMusicStoreHomePage()
        Player.SubscribeToPodcast("http://pod.test/feed")
        Player.UpdatePodcastFeeds()
        Assert.Equal({"GotoMusicStoreHomePage()", "SubscribeToPodcast(http://pod.test/feed)", "UpdatePodcastFeeds()"}, Journal.Skip(Journal.Count - 3))
    End Sub

    <Fact>
    Public Sub ConvertsFilesAndTracks()
        Player.PlayFile("/music/a.wav")
        Assert.NotNull(Player.ConvertTrack(Player.CurrentTrack))
        ' The first file played is recorded as "track 1".
        Assert.Contains("ConvertTrack(track 1)", Journal)
        Player.ConvertFiles("/music/b.wav")
        Assert.Contains("ConvertFiles(/music/b.wav)", Journal)
        Dim status = Player.ConvertFile2("/music/c.wav")
        ' The object returned by ConvertFile2 has the same ID as the one later exposed by
        ' ConvertOperationStatus.
        Assert.Equal(IdOf(status), IdOf(Player.ConvertOperationStatus))
        Dim encoder = Player.CurrentEncoder
        ' The encoder can be cleared to Nothing and restored, and the ID check confirms it is the
        ' same object afterwards.
        Player.CurrentEncoder = Nothing
        Assert.Null(Player.CurrentEncoder)
        Player.CurrentEncoder = encoder
        Assert.Equal(IdOf(encoder), IdOf(Player.CurrentEncoder))
    End Sub

    <Fact>
    Public Sub FindsLibraryObjectsAndTheirIDs()
        Player.PlayFile("/music/a.mp3")
        Player.PlayFile("/music/b.mp3")
        Dim track = Player.CurrentTrack
        Dim highID, lowID As Integer
        Player.GetITObjectPersistentIDs(track, highID, lowID)
        Assert.Equal((highID, lowID), (Player.ITObjectPersistentIDHigh(track), Player.ITObjectPersistentIDLow(track)))
        ' The four IDs run from source to playlist to track to database. With 1, 1, 2, 2 the
        ' second track played is found, and with 2, 2, 1, 1 nothing matches.
        Assert.Equal(IdOf(track), IdOf(Player.GetITObjectByID(1, 1, 2, 2)))
        Assert.Null(Player.GetITObjectByID(2, 2, 1, 1))
        ' Zero trailing IDs select the enclosing object, so 1, 0, 0, 0 gives the library source
        ' and 1, 1, 0, 0 gives the library playlist.
        Assert.Equal(IdOf(Player.LibrarySource), IdOf(Player.GetITObjectByID(1, 0, 0, 0)))
        Assert.Equal(IdOf(Player.LibraryPlaylist), IdOf(Player.GetITObjectByID(1, 1, 0, 0)))
        Assert.Equal("/music/Library.xml", Player.LibraryXMLPath)
    End Sub

    <Fact>
    Public Sub MakesPlaylistsAndFolders()
        Player.CreatePlaylist("Road")
        Player.CreatePlaylistInSource("Night", Player.LibrarySource)
        Player.CreateFolder("Old")
        Player.CreateFolderInSource("New", Player.LibrarySource)
        ' An empty name is accepted here, while a missing source below throws.
        Player.CreatePlaylist("")
        Assert.Throws(Of ArgumentException)(Function() Player.CreatePlaylistInSource("Lost", Nothing))
        ' The failing CreatePlaylistInSource call still appears in the journal, so it is logged
        ' before the argument is rejected. Filtering on "Create" skips any unrelated entries.
        Assert.Equal({"CreatePlaylist(Road)", "CreatePlaylistInSource(Night, source 1)", "CreateFolder(Old)",
                      "CreateFolderInSource(New, source 1)", "CreatePlaylist()", "CreatePlaylistInSource(Lost, (empty))"},
                     Journal.Where(Function(line) line.StartsWith("Create")))
    End Sub

    <Fact>
    Public Sub UsesTheEqualizer()
        Dim preset = Player.CreateEQPreset("Warm")
        Player.CurrentEQPreset = preset
        Assert.Equal(IdOf(preset), IdOf(Player.CurrentEQPreset))
        Player.EQEnabled = True
        Assert.True(Player.EQEnabled)
        Assert.NotNull(Player.EQPresets)
    End Sub

    <Fact>
    Public Sub UsesTheVisuals()
        Player.VisualsEnabled = True
        Player.FullScreenVisuals = True
        Player.VisualSize = ITVisualSize.ITVisualSizeLarge
        Assert.Equal((True, True, ITVisualSize.ITVisualSizeLarge), (Player.VisualsEnabled, Player.FullScreenVisuals, Player.VisualSize))
        Dim visual = Player.CurrentVisual
        Player.CurrentVisual = Nothing
        Assert.Null(Player.CurrentVisual)
        Player.CurrentVisual = visual
        Assert.Equal(IdOf(visual), IdOf(Player.CurrentVisual))
        Assert.NotNull(Player.Visuals)
    End Sub

    <Fact>
    Public Sub ReachesTheWindows()
        Dim windows = {IdOf(Player.Windows), IdOf(Player.BrowserWindow), IdOf(Player.EQWindow)}
        ' IdOf does not log a get_ entry, so the filter below sees only the three window reads, in
        ' call order.
        Assert.Equal(3, windows.Distinct().Count())
        Assert.Equal({"get_Windows()", "get_BrowserWindow()", "get_EQWindow()"}, Journal.Where(Function(line) line.StartsWith("get_")))
    End Sub

    <Fact>
    Public Sub UpdatesADeviceAndAuthorizes()
        Player.UpdateIPod()
        Player.Authorize(2, "key", "Ann")
        ' Whole-journal equality holds only if attaching and IdOf left no entries, so these two
        ' calls must be the only ones recorded.
        Assert.Equal({"UpdateIPod()", "Authorize(2, key, Ann)"}, Journal)
    End Sub
End Class
