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
    ''' <summary>
    ''' The members run from 1 to 5 with no gaps, but a number the player sends outside this range
    ''' still converts to ITTrackKind without error and shows as a bare number, so a Select Case
    ''' over these members needs a Case Else.
    ''' </summary>
    ITTrackKindFile = 1
    ITTrackKindCD = 2
    ITTrackKindURL = 3
    ITTrackKindDevice = 4
    ITTrackKindSharedLibrary = 5
End Enum

''' <summary>
''' The Guid attribute gives the enum a fixed identity only when it is exported to a COM type
''' library; it plays no part in converting values.
''' </summary>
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
    ''' <summary>
    ''' Zero is the default, so an unset video kind reads as None.
    ''' </summary>
    ITVideoKindNone = 0
    ITVideoKindMovie = 1
    ITVideoKindMusicVideo = 2
    ITVideoKindTVShow = 3
End Enum

<System.Runtime.InteropServices.Guid("5319FADA-0F39-4015-82A0-48B8B871C63C")> _
Public Enum ITVisualSize As Integer
    ''' <summary>
    ''' Unlike the enums above, zero here is a real size, so an unset variable reads as Small rather
    ''' than as no size.
    ''' </summary>
    ITVisualSizeSmall = 0
    ITVisualSizeMedium = 1
    ITVisualSizeLarge = 2
End Enum

<System.Runtime.InteropServices.Guid("C20CE920-EFD9-4C1A-8036-95A895741214")> _
Public Enum ITWindowKind As Integer
    ''' <summary>
    ''' An unset window kind reads as Unknown.
    ''' </summary>
    ITWindowKindUnknown = 0
    ITWindowKindBrowser = 1
    ITWindowKindPlaylist = 2
    ITWindowKindEQ = 3
    ITWindowKindArtwork = 4
    ITWindowKindNowPlaying = 5
End Enum

<System.Runtime.InteropServices.Guid("1E71CA30-EF4B-40C0-986A-1C467EBE042E")> _
Public Enum ITPlayerState As Integer
    ''' <summary>
    ''' Zero is Stopped, so an unset state cannot be told apart from a player that really is
    ''' stopped.
    ''' </summary>
    ITPlayerStateStopped = 0
    ITPlayerStatePlaying = 1
    ITPlayerStateFastForward = 2
    ITPlayerStateRewind = 3
End Enum

<System.Runtime.InteropServices.Guid("4B538D5C-D509-4AB9-A4C3-81DFB08DDAA6")> _
Public Enum ITPlayButtonState As Integer
    ''' <summary>
    ''' Each even value is the disabled state and the next odd value is the enabled state of one
    ''' button in the order Play, Pause, Stop; for example 5 Mod 2 = 1 means enabled and 5 \ 2 = 2
    ''' picks the third button, Stop.
    ''' </summary>
    ITPlayButtonStatePlayDisabled = 0
    ITPlayButtonStatePlayEnabled = 1
    ITPlayButtonStatePauseDisabled = 2
    ITPlayButtonStatePauseEnabled = 3
    ITPlayButtonStateStopDisabled = 4
    ITPlayButtonStateStopEnabled = 5
End Enum

<System.Runtime.InteropServices.Guid("CC6EC7E3-1DE8-43B7-BDF7-DDBAF5D275DB")> _
Public Enum ITPlayerButton As Integer
    ''' <summary>
    ''' Zero names a real button here, so an unset value reads as Previous, not as no button.
    ''' </summary>
    ITPlayerButtonPrevious = 0
    ITPlayerButtonPlay = 1
    ITPlayerButtonPause = 2
    ''' <summary>
    ''' These numbers do not line up with ITPlayButtonState: Play is 1 here but 1 there is
    ''' PlayEnabled, and Next (5) there is StopEnabled, so converting between the two by number
    ''' changes the meaning.
    ''' </summary>
    ITPlayerButtonPlayPause = 3
    ITPlayerButtonStop = 4
    ITPlayerButtonNext = 5
End Enum

''' <summary>
''' ComImport binds this type to the COM interface with the GUID above, so a cast to it makes the
''' runtime query the object for that GUID and throw InvalidCastException if it is not supported;
''' with no members declared, such a cast only tests support.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("BB39DDDB-FEDE-45E3-9CB4-D959F53E875A")> _
Public Interface IITObject
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("D44A9833-7628-46A1-93E5-1E22A54B73D6")> _
Public Interface IITSource
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("F6085ED1-F4D8-47D9-9CAF-0AD0455B1D6B")> _
Public Interface IITSourceCollection
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("160C1355-450E-439B-A5E0-549B1BF50414")> _
Public Interface IITPlaylist
End Interface

''' <summary>
''' This type does not inherit IITPlaylist, so .NET sees no relation between them, and moving from
''' one to the other needs a cast that queries the COM object again.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("AC850134-172A-428C-9BDF-E6A63A00784A")> _
Public Interface IITLibraryPlaylist
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("FF815C7D-2977-435E-96FB-86A2B668F95E")> _
Public Interface IITTrack
End Interface

''' <summary>
''' The collection has its own GUID, so a collection reference cannot be cast to IITTrack or the
''' other way round.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("A8E0BE51-29D1-4E8B-BCBD-110315F7D72D")> _
Public Interface IITTrackCollection
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("A5402D4E-14AF-4680-9269-960D9303DEC5")> _
Public Interface IITEncoder
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("71418603-3FB5-4992-A430-3A4D0118BEAF")> _
Public Interface IITEncoderCollection
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("BD76FA09-3901-4EC1-BC8E-3DE78AA32F68")> _
Public Interface IITEQPreset
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("D2F4B04A-C7D2-408D-A637-28096FC666F1")> _
Public Interface IITEQPresetCollection
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("4BE58CE0-8851-41FD-8C90-CA1496DB2F76")> _
Public Interface IITVisual
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("750D7E50-1504-4F61-B134-FA084A74DF41")> _
Public Interface IITVisualCollection
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("712F1E36-7627-428A-B2E4-4B651107D137")> _
Public Interface IITWindow
End Interface

''' <summary>
''' This type does not inherit IITWindow, so a window reference must be cast, which queries the COM
''' object, before it can be used as this type.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("9937B57D-F46C-4117-B3D8-D697F5DBDBB2")> _
Public Interface IITBrowserWindow
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("D4B54822-D554-45CF-929F-6B46421B5C49")> _
Public Interface IITWindowCollection
End Interface

<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("9512729E-DB00-480E-86A7-1479C7262CEF")> _
Public Interface IITOperationStatus
End Interface

''' <summary>
''' The runtime finds the COM interface by the GUID and not by the name, so renaming this type keeps
''' casts working, while changing the GUID breaks them.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("0C58AA24-C9FE-425D-9DD8-34D0973EA4C3")> _
Public Interface iTunesConvertOperationStatus
End Interface
