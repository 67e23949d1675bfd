' A stand-in for the media player, which these machines lack. It builds a native COM object in
' unmanaged memory whose vtable follows the player's DispId numbering, so that calls through
' IiTunes cross Mono's real COM marshalling. It does the player's part plainly, computed from what
' it is given, and writes every call it receives to a journal.
Imports System.Runtime.InteropServices

Public Class StandInPlayer
    Private Const E_NOTIMPL As Integer = &H80004001, E_INVALIDARG As Integer = &H80070057
    Private Const VersionText As String = "12.13.0"

    ' Every delegate whose pointer sits in a vtable, kept for the life of the process.
    Private Shared ReadOnly Kept As New List(Of [Delegate])
    ' The vtable of the objects the player hands out: IUnknown and IDispatch only.
    Private Shared ReadOnly HandleTable As IntPtr = NewTable(0)

    <StructLayout(LayoutKind.Explicit, Size:=24)>
    Private Structure NativeVariant
        <FieldOffset(0)> Public Type As Short
        <FieldOffset(8)> Public Value As IntPtr
    End Structure

    Private Delegate Function Call0(self As IntPtr) As Integer
    Private Delegate Function Call1(self As IntPtr, a As IntPtr) As Integer
    Private Delegate Function Call2(self As IntPtr, a As IntPtr, b As IntPtr) As Integer
    Private Delegate Function Call3(self As IntPtr, a As IntPtr, b As IntPtr, c As IntPtr) As Integer
    Private Delegate Function CallShort(self As IntPtr, a As Short) As Integer
    Private Delegate Function CallInt(self As IntPtr, a As Integer) As Integer
    Private Delegate Function CallInts(self As IntPtr, a As Integer, b As Integer) As Integer
    Private Delegate Function CallIntsOut(self As IntPtr, a As Integer, b As Integer, ret As IntPtr) As Integer
    Private Delegate Function CallIntRefs(self As IntPtr, a As Integer, b As IntPtr, c As IntPtr) As Integer
    Private Delegate Function CallIds(self As IntPtr, s As Integer, p As Integer, t As Integer, d As Integer, ret As IntPtr) As Integer
    Private Delegate Function CallVariant(self As IntPtr, v As NativeVariant, ret As IntPtr) As Integer

    ' An object the player hands out, known by its pointer.
    Private Class Handle
        Public Kind, Name As String
        Public Number As Integer
        Public Ids As Integer()
        Public Persistent As Long
    End Class

    Private ReadOnly Journal As List(Of String)
    ' The player's vtable: an offset below is a member's DispId less 1610743808, its slot 7 + offset.
    Private ReadOnly Table As IntPtr = NewTable(84)
    Private ReadOnly Known As New Dictionary(Of IntPtr, Handle)
    Private ReadOnly Counts As New Dictionary(Of String, Integer)
    Private ReadOnly Library As New List(Of IntPtr)
    ' What each writable property holds, by its getter's DispId offset.
    Private ReadOnly Values As New Dictionary(Of Integer, Object)
    Private ReadOnly LibrarySource, LibraryPlaylist, Browser, EQWindow As IntPtr
    Private Current As Integer = -1
    Private State As ITPlayerState = ITPlayerState.ITPlayerStateStopped
    Private StreamURL As String = ""
    Private LastStatus As IntPtr

    ''' <summary>Builds a stand-in player that journals into journal, and returns its COM object.</summary>
    Public Shared Function Attach(journal As List(Of String)) As Object
        Dim player As New StandInPlayer(journal)
        Return Marshal.GetObjectForIUnknown(NewObject(player.Table))
    End Function

    Private Shared Function NewTable(members As Integer) As IntPtr
        Dim table = Marshal.AllocHGlobal((7 + members) * IntPtr.Size)
        ' Slots 3 to 6 are IDispatch's, so late-bound calls get E_NOTIMPL here, unlike the
        ' player's dual interface, which implements IDispatch.
        Dim notImpl As Call0 = Function(self) E_NOTIMPL
        For slot = 0 To 6 + members
            Fill(table, slot, notImpl)
        Next
        ' QueryInterface returns this same object for any interface ID and never answers
        ' E_NOINTERFACE, whereas a COM object that follows the COM rules refuses IDs it does not
        ' implement.
        Fill(table, 0, New Call2(Function(self, iid, ppv)
            Marshal.WriteIntPtr(ppv, AddRef(self))
            Return 0
        End Function))
        Fill(table, 1, New Call0(Function(self) Count(self, 1)))
        Fill(table, 2, New Call0(Function(self) Count(self, -1)))
        Return table
    End Function

    Private Shared Sub Fill(table As IntPtr, slot As Integer, handler As [Delegate])
        Kept.Add(handler)
        Marshal.WriteIntPtr(table, slot * IntPtr.Size, Marshal.GetFunctionPointerForDelegate(handler))
    End Sub

    ' A native object is a pointer to its vtable followed by its reference count.
    Private Shared Function NewObject(table As IntPtr) As IntPtr
        Dim p = Marshal.AllocHGlobal(2 * IntPtr.Size)
        Marshal.WriteIntPtr(p, table)
        Marshal.WriteInt32(p, IntPtr.Size, 0)
        Return p
    End Function

    ''' <summary>
    ''' Release only lowers the count and never frees the object at zero, unlike a COM object, which
    ''' destroys itself when its count reaches zero.
    ''' </summary>
    Private Shared Function Count(self As IntPtr, change As Integer) As Integer
        Dim n = Marshal.ReadInt32(self, IntPtr.Size) + change
        Marshal.WriteInt32(self, IntPtr.Size, n)
        Return n
    End Function

    Private Shared Function AddRef(p As IntPtr) As IntPtr
        If p <> IntPtr.Zero Then Count(p, 1)
        Return p
    End Function

    Private Sub New(journal As List(Of String))
        Me.Journal = journal
        LibrarySource = Make("source", "Library")
        LibraryPlaylist = Make("playlist", "Library")
        Browser = Make("window", "Browser")
        EQWindow = Make("window", "Equalizer")

        Command(0, "BackTrack", Sub() If CInt(Values(33)) > 0 Then Values(33) = 0 Else MoveBy(-1))
        Command(1, "FastForward", Sub() State = ITPlayerState.ITPlayerStateFastForward)
        Command(2, "NextTrack", Sub() MoveBy(1))
        Command(3, "Pause", AddressOf Halt)
        Command(4, "Play", AddressOf Start)
        Command(6, "PlayPause", AddressOf Toggle)
        Command(7, "PreviousTrack", Sub() MoveBy(-1))
        Command(8, "Resume", AddressOf Start)
        Command(9, "Rewind", Sub() State = ITPlayerState.ITPlayerStateRewind)
        Command(10, "Stop", AddressOf Halt)
        Command(19, "GotoMusicStoreHomePage", Sub() Return)
        Command(20, "UpdateIPod", Sub() Return)
        ' Quit, GotoMusicStoreHomePage, UpdateIPod and UpdatePodcastFeeds only write their journal
        ' line here, while the player exits, opens the store, syncs the device or refreshes feeds.
        Command(22, "Quit", Sub() Return)
        Command(76, "UpdatePodcastFeeds", Sub() Return)

        Fill(5, New Call1(Function(self, a)
            Log("PlayFile", Text(a))
            If a = IntPtr.Zero OrElse Marshal.PtrToStringBSTR(a) = "" Then Return E_INVALIDARG
            Go(AddTrack(Text(a)))
            Start()
            Return 0
        End Function))
        Fill(18, New Call1(Function(self, a)
            Log("OpenURL", Text(a))
            StreamURL = Text(a)
            Start()
            Return 0
        End Function))
        Fill(75, New Call1(Function(self, a) Log("SubscribeToPodcast", Text(a))))
        Fill(59, New CallInt(Function(self, a) Log("SetOptions", a)))
        Fill(15, New CallIntsOut(Function(self, major, minor, ret)
            Log("CheckVersion", major, minor)
            Return Put(ret, New Version(VersionText) >= New Version(major, minor))
        End Function))
        ' Authorize, SetOptions and SubscribeToPodcast only journal their arguments and change
        ' nothing here, unlike the player, which acts on them.
        Fill(21, New CallIntRefs(Function(self, n, data, names) Log("Authorize", n, Describe(Arg(data)), Text(Marshal.ReadIntPtr(names)))))

        Conversion(11, "ConvertFile")
        Conversion(12, "ConvertFiles")
        Conversion(13, "ConvertTrack")
        Conversion(14, "ConvertTracks")
        Conversion(60, "ConvertFile2")
        Conversion(61, "ConvertFiles2")
        Conversion(62, "ConvertTrack2")
        Conversion(63, "ConvertTracks2")
        Creation(17, "CreatePlaylist", "playlist")
        Creation(68, "CreateEQPreset", "preset")
        Creation(77, "CreateFolder", "folder")
        CreationInSource(69, "CreatePlaylistInSource", "playlist")
        CreationInSource(78, "CreateFolderInSource", "folder")

        Getter(23, "Sources", Function() Make("collection", "Sources"))
        Getter(24, "Encoders", Function() Make("collection", "Encoders"))
        Getter(25, "EQPresets", Function() Make("collection", "EQPresets"))
        Getter(26, "Visuals", Function() Make("collection", "Visuals"))
        Getter(27, "Windows", Function() Make("collection", "Windows"))
        Getter(32, "PlayerState", Function() State)
        ' The title is the text after the URL's last slash here, while the player reports the
        ' stream's own title.
        Getter(49, "CurrentStreamTitle", Function() StreamURL.Substring(StreamURL.LastIndexOf("/"c) + 1))
        Getter(50, "CurrentStreamURL", Function() StreamURL)
        Getter(51, "BrowserWindow", Function() Browser)
        Getter(52, "EQWindow", Function() EQWindow)
        Getter(53, "LibrarySource", Function() LibrarySource)
        Getter(54, "LibraryPlaylist", Function() LibraryPlaylist)
        Getter(55, "CurrentTrack", Function() If(Current < 0, IntPtr.Zero, Library(Current)))
        Getter(56, "CurrentPlaylist", Function() LibraryPlaylist)
        Getter(57, "SelectedTracks", Function() Make("collection", "SelectedTracks"))
        ' Version is a fixed string here, while the player reports the version actually installed,
        ' so CheckVersion also compares against this fixed text.
        Getter(58, "Version", Function() VersionText)
        Getter(74, "ConvertOperationStatus", Function() LastStatus)
        Getter(79, "SoundVolumeControlEnabled", Function() True)
        ' The path is fixed here, while the player returns where its library file lies on that
        ' machine.
        Getter(80, "LibraryXMLPath", Function() "/music/Library.xml")

        Prop(28, "SoundVolume", 100)
        Prop(30, "Mute", False)
        Prop(33, "PlayerPosition", 0)
        Prop(35, "CurrentEncoder", Make("encoder", "AAC"))
        Prop(37, "VisualsEnabled", False)
        Prop(39, "FullScreenVisuals", False)
        Prop(41, "VisualSize", CInt(ITVisualSize.ITVisualSizeSmall))
        Prop(43, "CurrentVisual", Make("visual", "Lights"))
        Prop(45, "EQEnabled", False)
        Prop(47, "CurrentEQPreset", Make("preset", "Flat"))
        Prop(64, "AppCommandMessageProcessingEnabled", False)
        Prop(66, "ForceToForegroundOnDialog", False)

        Fill(70, New Call3(Function(self, previous, middle, following)
            Log("GetPlayerButtonsState")
            Put(previous, Current > 0)
            Put(middle, If(State = ITPlayerState.ITPlayerStatePlaying, ITPlayButtonState.ITPlayButtonStatePauseEnabled,
                           If(Current < 0, ITPlayButtonState.ITPlayButtonStatePlayDisabled, ITPlayButtonState.ITPlayButtonStatePlayEnabled)))
            Return Put(following, Current >= 0 AndAlso Current < Library.Count - 1)
        End Function))
        Dim buttons As Action() = {Sub() MoveBy(-1), AddressOf Start, AddressOf Halt, AddressOf Toggle, AddressOf Halt, Sub() MoveBy(1)}
        Fill(71, New CallInts(Function(self, button, keys)
            Log("PlayerButtonClicked", CType(button, ITPlayerButton), keys)
            buttons(button)()
            Return 0
        End Function))
        PlaylistQuestion(72, "CanSetShuffle")
        PlaylistQuestion(73, "CanSetSongRepeat")
        Fill(81, New CallVariant(Function(self, v, ret) PersistentIDs("get_ITObjectPersistentIDHigh", v, ret, IntPtr.Zero)))
        Fill(82, New CallVariant(Function(self, v, ret) PersistentIDs("get_ITObjectPersistentIDLow", v, IntPtr.Zero, ret)))
        Fill(83, New Call3(Function(self, v, high, low) PersistentIDs("GetITObjectPersistentIDs", Arg(v), high, low)))
        Fill(16, New CallIds(Function(self, s, p, t, d, ret)
            Log("GetITObjectByID", s, p, t, d)
            Return Put(ret, Known.FirstOrDefault(Function(h) h.Value.Ids.SequenceEqual({s, p, t, d})).Key)
        End Function))
    End Sub

    Private Sub Fill(offset As Integer, handler As [Delegate])
        Fill(Table, 7 + offset, handler)
    End Sub

    Private Function Log(member As String, ParamArray args As Object()) As Integer
        Journal.Add(member & "(" & String.Join(", ", args) & ")")
        Return 0
    End Function

    ' A member that only asks the player to act: its journal line, and the act.
    Private Sub Command(offset As Integer, member As String, act As Action)
        Fill(offset, New Call0(Function(self)
            Log(member)
            act()
            Return 0
        End Function))
    End Sub

    Private Sub Getter(offset As Integer, member As String, value As Func(Of Object))
        Fill(offset, New Call1(Function(self, ret)
            Log("get_" & member)
            Return Put(ret, value())
        End Function))
    End Sub

    ' A writable property: its getter hands out what its setter, at the next slot, stored.
    Private Sub Prop(offset As Integer, member As String, initial As Object)
        Values(offset) = initial
        Getter(offset, member, Function() Values(offset))
        If TypeOf initial Is Boolean Then
            Fill(offset + 1, New CallShort(Function(self, a) Assign(offset, member, a <> 0)))
        ElseIf TypeOf initial Is IntPtr Then
            Fill(offset + 1, New Call1(Function(self, a) Assign(offset, member, AddRef(a))))
        Else
            Fill(offset + 1, New CallInt(Function(self, a) Assign(offset, member, a)))
        End If
    End Sub

    Private Function Assign(offset As Integer, member As String, value As Object) As Integer
        Values(offset) = value
        Return Log("set_" & member, If(TypeOf value Is IntPtr, Describe(CType(value, IntPtr)), value))
    End Function

    ' Writes a value where an [Out] pointer points: a handle, a BSTR, a VARIANT_BOOL or an Integer.
    Private Function Put(ret As IntPtr, value As Object) As Integer
        If TypeOf value Is IntPtr Then
            Marshal.WriteIntPtr(ret, AddRef(CType(value, IntPtr)))
        ElseIf TypeOf value Is String Then
            Marshal.WriteIntPtr(ret, Marshal.StringToBSTR(CStr(value)))
        ElseIf TypeOf value Is Boolean Then
            Marshal.WriteInt16(ret, If(CBool(value), -1S, 0S))
        Else
            Marshal.WriteInt32(ret, CInt(value))
        End If
        Return 0
    End Function

    Private Function Make(kind As String, name As String, Optional sourceID As Integer = 1) As IntPtr
        Dim counted = If(kind = "folder", "playlist", kind)
        Dim number = If(Counts.ContainsKey(counted), Counts(counted), 0) + 1
        Counts(counted) = number
        Dim ids = If(counted = "source", {number, 0, 0, 0}, If(counted = "playlist", {sourceID, number, 0, 0},
                  If(counted = "track", {1, 1, number, number}, {0, 0, 0, 0})))
        Dim p = NewObject(HandleTable)
        Known(p) = New Handle With {.Kind = kind, .Name = name, .Number = number, .Ids = ids,
                                    .Persistent = (CLng(Known.Count + 1) << 32) Or &H80000000L Or number}
        Return p
    End Function

    Private Function AddTrack(path As String) As Integer
        Dim index = Library.FindIndex(Function(p) Known(p).Name = path)
        If index >= 0 Then Return index
        Library.Add(Make("track", path))
        Return Library.Count - 1
    End Function

    Private Sub Go(index As Integer)
        Current = index
        Values(33) = 0
    End Sub

    Private Sub MoveBy(steps As Integer)
        If Current + steps >= 0 AndAlso Current + steps < Library.Count Then Go(Current + steps)
    End Sub

    Private Sub Start()
        State = ITPlayerState.ITPlayerStatePlaying
    End Sub

    Private Sub Halt()
        State = ITPlayerState.ITPlayerStateStopped
    End Sub

    Private Sub Toggle()
        If State = ITPlayerState.ITPlayerStatePlaying Then Halt() Else Start()
    End Sub

    ' ConvertFile and ConvertFile2 take a BSTR, the others a VARIANT*; a converted file joins the library.
    Private Sub Conversion(offset As Integer, member As String)
        Fill(offset, New Call2(Function(self, a, ret)
            Dim isPath = member.TrimEnd("2"c) = "ConvertFile"
            Dim given = If(isPath, Text(a), Describe(Arg(a)))
            Log(member, given)
            If isPath OrElse Arg(a).Type = VarEnum.VT_BSTR Then AddTrack(given)
            Dim status = Make("status", member)
            If member.EndsWith("2") Then LastStatus = status
            Return Put(ret, status)
        End Function))
    End Sub

    Private Sub Creation(offset As Integer, member As String, kind As String)
        Fill(offset, New Call2(Function(self, name, ret)
            Log(member, Text(name))
            Return Put(ret, Make(kind, Text(name)))
        End Function))
    End Sub

    Private Sub CreationInSource(offset As Integer, member As String, kind As String)
        Fill(offset, New Call3(Function(self, name, source, ret)
            Log(member, Text(name), Describe(Arg(source)))
            Dim found = Find(Arg(source))
            If found Is Nothing Then Return E_INVALIDARG
            Return Put(ret, Make(kind, Text(name), found.Ids(0)))
        End Function))
    End Sub

    ' True when the VARIANT holds a playlist.
    Private Sub PlaylistQuestion(offset As Integer, member As String)
        Fill(offset, New CallVariant(Function(self, v, ret)
            Log("get_" & member, Describe(v))
            Dim found = Find(v)
            Return Put(ret, found IsNot Nothing AndAlso found.Kind = "playlist")
        End Function))
    End Sub

    Private Function PersistentIDs(member As String, v As NativeVariant, high As IntPtr, low As IntPtr) As Integer
        Log(member, Describe(v))
        Dim found = Find(v)
        If found Is Nothing Then Return E_INVALIDARG
        If high <> IntPtr.Zero Then Put(high, CInt(found.Persistent >> 32))
        If low <> IntPtr.Zero Then Put(low, CInt(found.Persistent << 32 >> 32))
        Return 0
    End Function

    Private Shared Function Arg(p As IntPtr) As NativeVariant
        Return Marshal.PtrToStructure(Of NativeVariant)(p)
    End Function

    Private Function Find(v As NativeVariant) As Handle
        Dim found As Handle = Nothing
        If v.Type = VarEnum.VT_DISPATCH OrElse v.Type = VarEnum.VT_UNKNOWN Then Known.TryGetValue(v.Value, found)
        Return found
    End Function

    ' How an argument arrived: a BSTR's text, "(null)", "(empty)", a handle as its kind and number.
    Private Function Describe(v As NativeVariant) As String
        Select Case v.Type
            Case VarEnum.VT_EMPTY : Return "(empty)"
            Case VarEnum.VT_BSTR : Return Text(v.Value)
            Case VarEnum.VT_DISPATCH, VarEnum.VT_UNKNOWN : Return Describe(v.Value)
            Case Else : Return CType(v.Type, VarEnum).ToString()
        End Select
    End Function

    Private Function Describe(p As IntPtr) As String
        Dim found As Handle = Nothing
        If p = IntPtr.Zero Then Return "(nothing)"
        Return If(Known.TryGetValue(p, found), found.Kind & " " & found.Number, "object")
    End Function

    Private Shared Function Text(bstr As IntPtr) As String
        Return If(bstr = IntPtr.Zero, "(null)", Marshal.PtrToStringBSTR(bstr))
    End Function
End Class
