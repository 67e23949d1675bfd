''' <summary>
''' Members cross COM as plain integers, so each must keep the number the player assigns;
''' renumbering or reordering still compiles but misclassifies library items.
''' </summary>
<System.Runtime.InteropServices.Guid("ACA133C5-4697-4D5F-98B1-D9881B85FE98")> _
Public Enum ITTrackKind As Integer
    ''' <summary>
    ''' Zero is the default of an unset variable of this type, so an unset kind reads as Unknown
    ''' rather than File.
    ''' </summary>
    ITTrackKindUnknown = 0
    ITTrackKindFile = 1
    ITTrackKindCD = 2
    ITTrackKindURL = 3
    ITTrackKindDevice = 4
    ITTrackKindSharedLibrary = 5
End Enum

<System.Runtime.InteropServices.Guid("62BC24E6-5C77-4FB7-AA6C-B7FA40C6095D")> _
Public Enum ITUserPlaylistSpecialKind As Integer
    ''' <summary>
    ''' An unset value here reads as None, not a special playlist.
    ''' </summary>
    ITUserPlaylistSpecialKindNone = 0
    ITUserPlaylistSpecialKindPurchasedMusic = 1
    ITUserPlaylistSpecialKindPartyShuffle = 2
    ITUserPlaylistSpecialKindPodcasts = 3
    ITUserPlaylistSpecialKindFolder = 4
    ITUserPlaylistSpecialKindVideos = 5
    ITUserPlaylistSpecialKindMusic = 6
    ITUserPlaylistSpecialKindMovies = 7
    ITUserPlaylistSpecialKindTVShows = 8
    ITUserPlaylistSpecialKindAudiobooks = 9
End Enum

<System.Runtime.InteropServices.Guid("735ECC17-38CC-4D4D-A838-24AF7DCB440E")> _
Public Enum ITVideoKind As Integer
    ITVideoKindNone = 0
    ITVideoKindMovie = 1
    ITVideoKindMusicVideo = 2
    ITVideoKindTVShow = 3
End Enum

<System.Runtime.InteropServices.Guid("5319FADA-0F39-4015-82A0-48B8B871C63C")> _
Public Enum ITVisualSize As Integer
    ITVisualSizeSmall = 0
    ITVisualSizeMedium = 1
    ITVisualSizeLarge = 2
End Enum

<System.Runtime.InteropServices.Guid("C20CE920-EFD9-4C1A-8036-95A895741214")> _
Public Enum ITWindowKind As Integer
    ITWindowKindUnknown = 0
    ITWindowKindBrowser = 1
    ITWindowKindPlaylist = 2
    ITWindowKindEQ = 3
    ITWindowKindArtwork = 4
    ITWindowKindNowPlaying = 5
End Enum
