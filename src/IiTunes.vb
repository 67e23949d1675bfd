' Declares a managed view of a COM application object so that .NET code can drive playback, file
' and track conversion, playlist and folder creation, library lookup and player settings. The
' interface is ComImport with a fixed Guid, so the runtime obtains it from a COM object by
' QueryInterface, and every member call crosses into the COM server through the interop marshaler.
' A ComImport interface without an InterfaceType attribute is treated as dual: early-bound calls
' use vtable slots in declaration order, and late-bound callers use the DispId values. Many
' members return further interfaces, such as collections, tracks, playlists and operation
' statuses, which come back wrapped as runtime callable wrappers and lead deeper into the object
' model.
Imports System.Runtime.InteropServices


''' <summary>
''' The Guid must equal the interface ID that the COM server answers in QueryInterface. If it
''' differs, casting a COM object to IiTunes throws InvalidCastException. The TypeLibType flags
''' record the interface as hidden, dual and dispatchable, matching its type library entry.
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 TypeLibType(TypeLibTypeFlags.FHidden Or TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), _
 System.Runtime.InteropServices.Guid("9DD6680B-3EDC-40DB-A771-E6FE4832E34A")> _
Public Interface IiTunes

    ''' <summary>
    ''' The DispId values are not contiguous. For example, 1610743836 is followed by 1610743838,
    ''' because a writable property's setter takes the next ID. Copy each ID exactly as declared
    ''' instead of renumbering them in sequence.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743808)> _
    Sub BackTrack()

    ''' <summary>
    ''' Keep every member in this exact order. The CLR maps each member to the next vtable slot
    ''' after the IDispatch methods, and a writable property uses two slots, getter then setter.
    ''' Inserting, removing or moving a member shifts every later early-bound call onto the wrong
    ''' COM method.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743809)> _
    Sub FastForward()

    <System.Runtime.InteropServices.DispId(1610743810)> _
    Sub NextTrack()

    <System.Runtime.InteropServices.DispId(1610743811)> _
    Sub Pause()

    <System.Runtime.InteropServices.DispId(1610743812)> _
    Sub Play()

    ''' <summary>
    ''' The path is marshaled as a BSTR that is allocated for the call and freed afterwards. A
    ''' Nothing string is passed as a null BSTR.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743813)> _
    Sub PlayFile(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal filePath As String)

    <System.Runtime.InteropServices.DispId(1610743814)> _
    Sub PlayPause()

    <System.Runtime.InteropServices.DispId(1610743815)> _
    Sub PreviousTrack()

    ''' <summary>
    ''' Resume and Stop are Visual Basic keywords, so the brackets only escape them. Late-bound
    ''' callers still see the names Resume and Stop.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743816)> _
    Sub [Resume]()

    <System.Runtime.InteropServices.DispId(1610743817)> _
    Sub Rewind()

    <System.Runtime.InteropServices.DispId(1610743818)> _
    Sub [Stop]()

    ''' <summary>
    ''' The returned status interface pointer is wrapped in a runtime callable wrapper. A null
    ''' pointer from the server arrives as Nothing.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743819)> _
    Function ConvertFile(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal filePath As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITOperationStatus

    ''' <summary>
    ''' UnmanagedType.Struct on an Object marshals it as a VARIANT, and ByRef passes a pointer to
    ''' that VARIANT. A String array stored in the Object travels as a SAFEARRAY inside the VARIANT.
    ''' Because only [In] is applied, the value is copied in and changes are not copied back.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743820)> _
    Function ConvertFiles(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef filePaths As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITOperationStatus

    ''' <summary>
    ''' A track wrapper received from this object model goes into the VARIANT as its underlying COM
    ''' interface pointer.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743821)> _
    Function ConvertTrack(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef iTrackToConvert As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITOperationStatus

    <System.Runtime.InteropServices.DispId(1610743822)> _
    Function ConvertTracks(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef iTracksToConvert As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITOperationStatus

    ''' <summary>
    ''' Both version numbers are 32-bit Integers. The Boolean result is marshaled as a VARIANT_BOOL,
    ''' which is the default for Boolean on COM interface methods.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743823)> _
    Function CheckVersion(<System.Runtime.InteropServices.[In]()> ByVal majorVersion As Integer, <System.Runtime.InteropServices.[In]()> ByVal minorVersion As Integer) As Boolean

    ''' <summary>
    ''' The four IDs are passed by value together and the result is typed as IITObject. Reaching a
    ''' more specific interface needs a cast, which the runtime performs by QueryInterface and which
    ''' throws InvalidCastException if the object lacks that interface.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743824)> _
    Function GetITObjectByID(<System.Runtime.InteropServices.[In]()> ByVal sourceID As Integer, <System.Runtime.InteropServices.[In]()> ByVal playlistID As Integer, <System.Runtime.InteropServices.[In]()> ByVal trackID As Integer, <System.Runtime.InteropServices.[In]()> ByVal databaseID As Integer) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITObject

    <System.Runtime.InteropServices.DispId(1610743825)> _
    Function CreatePlaylist(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal playlistName As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITPlaylist

    <System.Runtime.InteropServices.DispId(1610743826)> _
    Sub OpenURL(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal URL As String)

    <System.Runtime.InteropServices.DispId(1610743827)> _
    Sub GotoMusicStoreHomePage()

    <System.Runtime.InteropServices.DispId(1610743828)> _
    Sub UpdateIPod()

    ''' <summary>
    ''' numElems is passed by value, data arrives as a VARIANT pointer and names as a BSTR pointer.
    ''' Both ByRef parameters are marked [In] only, so anything the server writes into them is not
    ''' copied back to the caller.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743829)> _
    Sub Authorize(<System.Runtime.InteropServices.[In]()> ByVal numElems As Integer, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef data As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByRef names As String)

    ''' <summary>
    ''' Quit is an ordinary COM call. Wrappers the caller still holds stay alive until they are
    ''' released, either explicitly or by garbage collection.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743830)> _
    Sub Quit()

    ''' <summary>
    ''' Each read-only property in this group declares only a getter, so it takes one vtable slot
    ''' and one DispId. Reading it returns a wrapper over the server's collection interface.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743831)> _
    ReadOnly Property Sources() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITSourceCollection

    <System.Runtime.InteropServices.DispId(1610743832)> _
    ReadOnly Property Encoders() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITEncoderCollection

    <System.Runtime.InteropServices.DispId(1610743833)> _
    ReadOnly Property EQPresets() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITEQPresetCollection

    <System.Runtime.InteropServices.DispId(1610743834)> _
    ReadOnly Property Visuals() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITVisualCollection

    <System.Runtime.InteropServices.DispId(1610743835)> _
    ReadOnly Property Windows() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITWindowCollection

    ''' <summary>
    ''' The declaration places no bound on the 32-bit Integer, so any range check on the value
    ''' happens inside the COM server.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743836)> _
    Property SoundVolume() As Integer

    <System.Runtime.InteropServices.DispId(1610743838)> _
    Property Mute() As Boolean

    ''' <summary>
    ''' PlayerState is read-only, so the next ID advances by one: 1610743840 here and 1610743841 for
    ''' PlayerPosition. PlayerPosition is read/write, which pushes CurrentEncoder to 1610743843.
    ''' ComAliasName only records the type library's name for the enum and does not change
    ''' marshaling.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743840)> _
    ReadOnly Property PlayerState() As <System.Runtime.InteropServices.ComAliasName("iTunesLib.ITPlayerState")> ITPlayerState

    <System.Runtime.InteropServices.DispId(1610743841)> _
    Property PlayerPosition() As Integer

    ''' <summary>
    ''' Setting this property marshals the assigned object as an IITEncoder interface pointer. A
    ''' wrapper received from the server passes its underlying pointer back unchanged.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743843)> _
    Property CurrentEncoder() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITEncoder

    <System.Runtime.InteropServices.DispId(1610743845)> _
    Property VisualsEnabled() As Boolean

    <System.Runtime.InteropServices.DispId(1610743847)> _
    Property FullScreenVisuals() As Boolean

    <System.Runtime.InteropServices.DispId(1610743849)> _
    Property VisualSize() As <System.Runtime.InteropServices.ComAliasName("iTunesLib.ITVisualSize")> ITVisualSize

    ''' <summary>
    ''' Like CurrentEncoder, this property has both a getter and a setter over an interface pointer.
    ''' That is why its ID steps by two, to 1610743853 for EQEnabled.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743851)> _
    Property CurrentVisual() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITVisual

    <System.Runtime.InteropServices.DispId(1610743853)> _
    Property EQEnabled() As Boolean

    <System.Runtime.InteropServices.DispId(1610743855)> _
    Property CurrentEQPreset() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITEQPreset

    ''' <summary>
    ''' A BStr result is copied into a managed String, and the marshaler frees the server's BSTR.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743857)> _
    ReadOnly Property CurrentStreamTitle() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <System.Runtime.InteropServices.DispId(1610743858)> _
    ReadOnly Property CurrentStreamURL() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    <System.Runtime.InteropServices.DispId(1610743859)> _
    ReadOnly Property BrowserWindow() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITBrowserWindow

    <System.Runtime.InteropServices.DispId(1610743860)> _
    ReadOnly Property EQWindow() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITWindow

    <System.Runtime.InteropServices.DispId(1610743861)> _
    ReadOnly Property LibrarySource() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITSource

    <System.Runtime.InteropServices.DispId(1610743862)> _
    ReadOnly Property LibraryPlaylist() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITLibraryPlaylist

    <System.Runtime.InteropServices.DispId(1610743863)> _
    ReadOnly Property CurrentTrack() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITTrack

    <System.Runtime.InteropServices.DispId(1610743864)> _
    ReadOnly Property CurrentPlaylist() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITPlaylist

    <System.Runtime.InteropServices.DispId(1610743865)> _
    ReadOnly Property SelectedTracks() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITTrackCollection

    <System.Runtime.InteropServices.DispId(1610743866)> _
    ReadOnly Property Version() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' The options value is a plain Integer with no enum type declared here, so the compiler checks
    ''' none of the bits a caller sets.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743867)> _
    Sub SetOptions(<System.Runtime.InteropServices.[In]()> ByVal options As Integer)

    ''' <summary>
    ''' These second forms take the same arguments as ConvertFile through ConvertTracks but are
    ''' declared to return iTunesConvertOperationStatus. They sit at their own later DispIds and
    ''' slots, so changing only the return type of the first set would not reach them.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743868)> _
    Function ConvertFile2(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal filePath As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> iTunesConvertOperationStatus

    <System.Runtime.InteropServices.DispId(1610743869)> _
    Function ConvertFiles2(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef filePaths As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> iTunesConvertOperationStatus

    <System.Runtime.InteropServices.DispId(1610743870)> _
    Function ConvertTrack2(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef iTrackToConvert As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> iTunesConvertOperationStatus

    <System.Runtime.InteropServices.DispId(1610743871)> _
    Function ConvertTracks2(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef iTracksToConvert As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> iTunesConvertOperationStatus

    ''' <summary>
    ''' AppCommandMessageProcessingEnabled and ForceToForegroundOnDialog are both read/write, so
    ''' their IDs step by two. They run from 1610743872 to 1610743874, then to 1610743876 for
    ''' CreateEQPreset.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743872)> _
    Property AppCommandMessageProcessingEnabled() As Boolean

    <System.Runtime.InteropServices.DispId(1610743874)> _
    Property ForceToForegroundOnDialog() As Boolean

    <System.Runtime.InteropServices.DispId(1610743876)> _
    Function CreateEQPreset(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal eqPresetName As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITEQPreset

    ''' <summary>
    ''' iSource is passed as a pointer to a VARIANT holding the source object. CanSetShuffle and
    ''' CanSetSongRepeat instead pass their playlist VARIANT by value.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743877)> _
    Function CreatePlaylistInSource(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal playlistName As String, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef iSource As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITPlaylist

    ''' <summary>
    ''' Three results come back through Out ByRef parameters rather than a return value. The
    ''' caller's initial values are not sent, and each variable is overwritten when the call
    ''' returns.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743878)> _
    Sub GetPlayerButtonsState(<System.Runtime.InteropServices.[Out]()> ByRef previousEnabled As Boolean, <System.Runtime.InteropServices.[Out](), System.Runtime.InteropServices.ComAliasName("iTunesLib.ITPlayButtonState")> ByRef playPauseStopState As ITPlayButtonState, <System.Runtime.InteropServices.[Out]()> ByRef nextEnabled As Boolean)

    ''' <summary>
    ''' Both the ITPlayerButton value and the plain Integer modifier value are passed by value.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743879)> _
    Sub PlayerButtonClicked(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.ComAliasName("iTunesLib.ITPlayerButton")> ByVal playerButton As ITPlayerButton, <System.Runtime.InteropServices.[In]()> ByVal playerButtonModifierKeys As Integer)

    ''' <summary>
    ''' This is a parameterized read-only property, so it is called as CanSetShuffle(playlist). The
    ''' playlist travels as a VARIANT passed by value.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743880)> _
    ReadOnly Property CanSetShuffle(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal iPlaylist As Object) As Boolean

    <System.Runtime.InteropServices.DispId(1610743881)> _
    ReadOnly Property CanSetSongRepeat(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal iPlaylist As Object) As Boolean

    ''' <summary>
    ''' ConvertOperationStatus is read-only and shares the iTunesConvertOperationStatus type
    ''' returned by the ConvertFile2 group.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743882)> _
    ReadOnly Property ConvertOperationStatus() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> iTunesConvertOperationStatus

    <System.Runtime.InteropServices.DispId(1610743883)> _
    Sub SubscribeToPodcast(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal URL As String)

    <System.Runtime.InteropServices.DispId(1610743884)> _
    Sub UpdatePodcastFeeds()

    ''' <summary>
    ''' CreateFolder returns IITPlaylist, the same type as CreatePlaylist; no separate folder type
    ''' is declared.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743885)> _
    Function CreateFolder(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal folderName As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITPlaylist

    <System.Runtime.InteropServices.DispId(1610743886)> _
    Function CreateFolderInSource(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal folderName As String, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef iSource As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IITPlaylist

    ''' <summary>
    ''' Only a getter is declared, so assigning this property from Visual Basic is a compile error.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743887)> _
    ReadOnly Property SoundVolumeControlEnabled() As Boolean

    <System.Runtime.InteropServices.DispId(1610743888)> _
    ReadOnly Property LibraryXMLPath() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' ITObjectPersistentIDHigh and ITObjectPersistentIDLow need one COM call per value.
    ''' GetITObjectPersistentIDs below fetches both values in a single call.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743889)> _
    ReadOnly Property ITObjectPersistentIDHigh(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal iObject As Object) As Integer

    <System.Runtime.InteropServices.DispId(1610743890)> _
    ReadOnly Property ITObjectPersistentIDLow(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal iObject As Object) As Integer

    ''' <summary>
    ''' Both values come back as signed Integers. When joining them into one Long, mask the low
    ''' value with &amp;HFFFFFFFFL, otherwise a negative value sign-extends over the upper bits. For
    ''' example, high 1 and low -1 give (CLng(1) &lt;&lt; 32) Or (CLng(-1) And &amp;HFFFFFFFFL) =
    ''' 8589934591.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1610743891)> _
    Sub GetITObjectPersistentIDs(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef iObject As Object, <System.Runtime.InteropServices.[Out]()> ByRef highID As Integer, <System.Runtime.InteropServices.[Out]()> ByRef lowID As Integer)

End Interface
