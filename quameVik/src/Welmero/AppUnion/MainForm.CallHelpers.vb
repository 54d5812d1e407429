' Gathers shared one-line helpers on MainForm that take loosely typed Object arguments, cast each
' one with DirectCast to the concrete type it expects, and forward to a single property, method or
' operator. The helpers share no state, so every call stands alone and returns an Object, Boolean,
' Integer, DateTime or enum result. DirectCast never converts, so an argument of the wrong runtime
' type raises InvalidCastException. Reading a member through a Nothing reference raises
' NullReferenceException. Several helpers call back into instance methods of the MainForm passed
' in, and three private delegate types close the class.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports PkgInstaller
Imports System.ComponentModel
Imports Welmero.Device.MutiMedia
Imports System.Data.SQLite
Imports Welmero.Device.Extension
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.CompilerServices

Namespace Welmero.AppUnion
Partial Public Class MainForm
    Inherits tbBaseGuiForm
    Implements IApplication

    Friend Shared Sub VersionInfoCacheAddLastSoftUseState(cache As Object, state As Integer)
        DirectCast(cache, tbVersionInfoCache).AddLastSoftUseState(state)
    End Sub

    Friend Shared Function CommonGetSoftVersion() As Object
        Return Common.GetSoftVersion()
    End Function

    Friend Shared Function CommonGetOsType() As Object
        Return Common.GetOsType()
    End Function

    ''' <summary>
    ''' The value must already be a String at run time. A boxed Integer, for example, throws
    ''' InvalidCastException instead of being stored as text.
    ''' </summary>
    Friend Shared Sub VersionInfoSetOsType(info As Object, value As Object)
        DirectCast(info, tbVersionInfo).osType = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Reads Uid through the IPluginLogin interface, while PluginLoginInstanceGetUid further down
    ''' reads the same-named property through the concrete PluginLogin class.
    ''' </summary>
    Friend Shared Function PluginLoginGetUid(login As Object) As Object
        Return DirectCast(login, IPluginLogin).Uid
    End Function

    ''' <summary>
    ''' The uid arrives as Integer, but both Uid getters return Object, so a caller copying a uid
    ''' from a login into version info must convert it between the two calls.
    ''' </summary>
    Friend Shared Sub VersionInfoSetUid(info As Object, value As Integer)
        DirectCast(info, tbVersionInfo).uid = value
    End Sub

    Friend Shared Sub VersionInfoSetStartTime(info As Object, value As DateTime)
        DirectCast(info, tbVersionInfo).startTime = value
    End Sub

    Friend Shared Function VersionInfoGetFunctionMapping(info As Object) As Object
        Return DirectCast(info, tbVersionInfo).FunctionMapping
    End Function

    ''' <summary>
    ''' BackgroundWorker.RunWorkerAsync throws InvalidOperationException while the worker is busy. A
    ''' second call made before RunWorkerCompleted fires therefore fails rather than queuing.
    ''' </summary>
    Friend Shared Sub WorkerRunAsync(worker As Object)
        DirectCast(worker, BackgroundWorker).RunWorkerAsync()
    End Sub

    Friend Shared Sub InvokeFormRoutine(form As Object)
        DirectCast(form, MainForm).CheckNewVersion()
    End Sub

    Friend Shared Function NetworkIsAvailable(network As Object) As Boolean
        Return DirectCast(network, Devices.Network).IsAvailable
    End Function

    Friend Shared Function DeviceInfoCacheGetUploadTime(cache As Object) As DateTime
        Return DirectCast(cache, tbDeviceInfoCache).GetUploadTime()
    End Function

    Friend Shared Function DeviceInfoCacheRemoveCacheData(cache As Object, key As Object) As Boolean
        Return DirectCast(cache, tbDeviceInfoCache).RemoveCacheData(DirectCast(key, String))
    End Function

    Friend Shared Sub DeviceInfoCacheSave(cache As Object)
        DirectCast(cache, tbDeviceInfoCache).Save()
    End Sub

    ''' <summary>
    ''' Clear empties the list in place, so every other holder of the same list reference also sees
    ''' it empty.
    ''' </summary>
    Friend Shared Sub DeviceInfoListClear(list As Object)
        DirectCast(list, List(Of tbDeviceInfo)).Clear()
    End Sub

    ''' <summary>
    ''' RegistryKey.GetValue returns Nothing when the named value is absent, so test the result
    ''' before converting it.
    ''' </summary>
    Friend Shared Function RegistryKeyGetValue(key As Object, name As Object) As Object
        Return DirectCast(key, RegistryKey).GetValue(DirectCast(name, String))
    End Function

    Friend Shared Function StringTrimEnd(text As Object, chars As Object) As Object
        Return DirectCast(text, String).TrimEnd(DirectCast(chars, Char()))
    End Function

    Friend Shared Sub ThreadSetIsBackground(thread As Object, value As Boolean)
        DirectCast(thread, System.Threading.Thread).IsBackground = value
    End Sub

    Friend Shared Function HtmlHelperUploadMacAddress() As Boolean
        Return HtmlHelper.UploadMacAddress()
    End Function

    ''' <summary>
    ''' Unlike PluginLoginGetUid, this casts to the concrete PluginLogin class. An object that only
    ''' implements IPluginLogin therefore fails here with InvalidCastException.
    ''' </summary>
    Friend Shared Function PluginLoginInstanceGetUid(login As Object) As Object
        Return DirectCast(login, PluginLogin).Uid
    End Function

    Friend Shared Sub PackageReaderCollectLocalSoft(reader As Object, path As Object)
        DirectCast(reader, IApplePackageReader).CollectLocalSoft(DirectCast(path, String))
    End Sub

    Friend Shared Function VersionInfoGetKey(info As Object) As Object
        Return DirectCast(info, tbVersionInfo).Key
    End Function

    Friend Shared Function VersionInfoSendVersionData(info As Object) As Boolean
        Return DirectCast(info, tbVersionInfo).SendVersionData()
    End Function

    Friend Shared Function VersionInfoGetStartTime(info As Object) As DateTime
        Return DirectCast(info, tbVersionInfo).startTime
    End Function

    ''' <summary>
    ''' For example, 10:45 minus 10:00 gives 00:45:00. The result is negative when right is later,
    ''' and DateTime subtraction ignores the Kind of either value.
    ''' </summary>
    Friend Shared Function DateTimeSubtract(left As DateTime, right As DateTime) As TimeSpan
        Return left - right
    End Function

    Friend Shared Function VersionInfoCacheRemoveCacheData(cache As Object, key As Object) As Boolean
        Return DirectCast(cache, tbVersionInfoCache).RemoveCacheData(DirectCast(key, String))
    End Function

    Friend Shared Function StringListCount(list As Object) As Integer
        Return DirectCast(list, List(Of String)).Count
    End Function

    Friend Shared Sub VersionInfoCacheAddUploadTime(cache As Object, value As DateTime)
        DirectCast(cache, tbVersionInfoCache).AddUploadTime(value)
    End Sub

    Friend Shared Sub VersionInfoListClear(list As Object)
        DirectCast(list, List(Of tbVersionInfo)).Clear()
    End Sub

    Friend Shared Function MusicDBInstance() As Object
        Return MusicDB.Instance()
    End Function

    Friend Shared Function MusicDBGetDBInfo(db As Object, key As DBInfoKey) As Object
        Return DirectCast(db, MusicDB).Get_DBInfo(key)
    End Function

    Friend Shared Sub FormActivate(form As Object)
        DirectCast(form, System.Windows.Forms.Form).Activate()
    End Sub

    ''' <summary>
    ''' The sender is forwarded untouched and args is cast to EventArgs. Any EventArgs subclass is
    ''' accepted, and Nothing passes through as Nothing.
    ''' </summary>
    Friend Shared Sub InvokeFormEventHandler(form As Object, sender As Object, args As Object)
        DirectCast(form, MainForm).BtnNormalToMini(sender, DirectCast(args, EventArgs))
    End Sub

    ''' <summary>
    ''' This is the three-argument overload. The four-argument one below adds isUrlDecode, and the
    ''' call site's argument count decides which overload runs.
    ''' </summary>
    Friend Shared Function UtilityGetParamValueFromQuery(name As Object, query As Object, queryStart As Object) As Object
        Return Utility.GetParamValueFromQuery(DirectCast(name, String), DirectCast(query, String), DirectCast(queryStart, String))
    End Function

    ''' <summary>
    ''' String.Contains compares ordinally, so the match is case-sensitive: "Setup.IPA" does not
    ''' contain "ipa".
    ''' </summary>
    Friend Shared Function StringContains(text As Object, value As Object) As Boolean
        Return DirectCast(text, String).Contains(DirectCast(value, String))
    End Function

    Friend Shared Sub InvokeFormStringPairAction(form As Object, first As Object, second As Object)
        DirectCast(form, MainForm).OpenDownloadUrl(DirectCast(first, String), DirectCast(second, String))
    End Sub

    ''' <summary>
    ''' The VB late binder resolves memberName at run time on instance, or on type when instance is
    ''' Nothing. Each array argument must already hold the right element type, and copyBack marks
    ''' which ByRef arguments are written back into args.
    ''' </summary>
    Friend Shared Function LateCallMember(instance As Object, type As Type, memberName As Object, args As Object, argNames As Object, typeArgs As Object, copyBack As Object, ignoreReturn As Boolean) As Object
        Return NewLateBinding.LateCall(instance, type, DirectCast(memberName, String), DirectCast(args, Object()), DirectCast(argNames, String()), DirectCast(typeArgs, Type()), DirectCast(copyBack, Boolean()), ignoreReturn)
    End Function

    ''' <summary>
    ''' Applies VB's = operator to two Objects. With textCompare True, strings are compared as text,
    ''' so "ABC" equals "abc"; with False, they are compared binarily.
    ''' </summary>
    Friend Shared Function ObjectEquals(left As Object, right As Object, textCompare As Boolean) As Boolean
        Return Operators.ConditionalCompareObjectEqual(left, right, textCompare)
    End Function

    ''' <summary>
    ''' CStr follows VB conversion rules, so a boxed 42 becomes "42" and a boxed True becomes
    ''' "True".
    ''' </summary>
    Friend Shared Function ObjectToString(value As Object) As Object
        Return CStr(value)
    End Function

    Friend Shared Sub InvokeFormStringTripleAction(form As Object, first As Object, second As Object, third As Object)
        DirectCast(form, MainForm).CreateDownloadItemInfo(DirectCast(first, String), DirectCast(second, String), DirectCast(third, String))
    End Sub

    Friend Shared Function WebUrlAutoInstallInBBSUrl() As Object
        Return WebUrl.AutoInstallInBBSUrl
    End Function

    Friend Shared Function UtilityGetParamValueFromQuery(name As Object, query As Object, queryStart As Object, isUrlDecode As Boolean) As Object
        Return Utility.GetParamValueFromQuery(DirectCast(name, String), DirectCast(query, String), DirectCast(queryStart, String), isUrlDecode)
    End Function

    ''' <summary>
    ''' Replaces every occurrence, not just the first. String.Replace throws ArgumentNullException
    ''' when oldValue is Nothing.
    ''' </summary>
    Friend Shared Function StringReplace(text As Object, oldValue As Object, newValue As Object) As Object
        Return DirectCast(text, String).Replace(DirectCast(oldValue, String), DirectCast(newValue, String))
    End Function

    Friend Shared Function CommonDecryptDES(text As Object, key As Object, iv As Object) As Object
        Return Common.DecryptDES(DirectCast(text, String), DirectCast(key, String), DirectCast(iv, String))
    End Function

    ''' <summary>
    ''' Returns the zero-based position, or -1 when the value is absent; for example, "=" in "a=b"
    ''' gives 1. String.IndexOf(String) compares using the current culture.
    ''' </summary>
    Friend Shared Function StringIndexOf(text As Object, value As Object) As Integer
        Return DirectCast(text, String).IndexOf(DirectCast(value, String))
    End Function

    Friend Shared Sub InvokeFormWorkerRoutine(form As Object)
        DirectCast(form, MainForm).ShowAnalyseFailedMessage()
    End Sub

    ''' <summary>
    ''' RemoveHandler detaches only a delegate equal to the one added, meaning the same method and
    ''' target. A handler that was never attached is ignored without error.
    ''' </summary>
    Friend Shared Sub WorkerRemoveRunWorkerCompleted(worker As Object, handler As Object)
        RemoveHandler DirectCast(worker, BackgroundWorker).RunWorkerCompleted, DirectCast(handler, RunWorkerCompletedEventHandler)
    End Sub

    Friend Shared Function StringLength(text As Object) As Integer
        Return DirectCast(text, String).Length
    End Function

    Friend Shared Sub CommonLogException(message As Object)
        Common.LogException(DirectCast(message, String))
    End Sub

    Friend Shared Function UtilityCheckUrlIsNetDisk(url As Object) As NetDiskSource
        Return Utility.CheckUrlIsNetDisk(DirectCast(url, String))
    End Function

    Friend Shared Sub InvokeFormUrlAction(form As Object, url As Object)
        DirectCast(form, MainForm).ShowMainForm(DirectCast(url, String))
    End Sub

    Friend Shared Sub PluginWebSiteNavigateInTonbutui(site As Object, url As Object)
        DirectCast(site, PluginWebSite).NavigateInTonbutui(DirectCast(url, String))
    End Sub

    ''' <summary>
    ''' Returns the DialogResult of the button the user clicked, so callers can branch on values
    ''' such as DialogResult.OK.
    ''' </summary>
    Friend Shared Function MessageBoxShow(text As Object, caption As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(DirectCast(text, String), DirectCast(caption, String), buttons, icon)
    End Function

    Friend Shared Sub InvokeFormConfirmedRoutine(form As Object)
        DirectCast(form, MainForm).CreatePkgInstallerRegister()
    End Sub

    Friend Shared Sub AutoInstallRegister()
        quameVik.AutoInstallHelper.RegesterAutoInstall()
    End Sub

    ''' <summary>
    ''' OpenSubKey returns Nothing when the subkey is missing, and writable False opens it
    ''' read-only. Release a key obtained here with RegistryKeyClose.
    ''' </summary>
    Friend Shared Function RegistryKeyOpenSubKey(key As Object, name As Object, writable As Boolean) As Object
        Return DirectCast(key, RegistryKey).OpenSubKey(DirectCast(name, String), writable)
    End Function

    ''' <summary>
    ''' VB's &amp; operator converts both Objects to String before joining them, so "v" &amp; 3
    ''' gives "v3".
    ''' </summary>
    Friend Shared Function ObjectConcatenate(left As Object, right As Object) As Object
        Return left & right
    End Function

    ''' <summary>
    ''' Counterpart of ObjectEquals, using VB's &lt;&gt; operator under the same textCompare rule.
    ''' </summary>
    Friend Shared Function ObjectNotEquals(left As Object, right As Object, textCompare As Boolean) As Boolean
        Return Operators.ConditionalCompareObjectNotEqual(left, right, textCompare)
    End Function

    Friend Shared Sub RegistryKeyClose(key As Object)
        DirectCast(key, RegistryKey).Close()
    End Sub

    Friend Shared Function LyricsGetShowLrc(lyrics As Object) As Boolean
        Return DirectCast(lyrics, IPluginLyrics).ShowLrc
    End Function

    Friend Shared Sub LyricsCloseLrc(lyrics As Object, args As Object)
        DirectCast(lyrics, IPluginLyrics).CloseLrc(DirectCast(args, ClickEventArgs))
    End Sub

    Friend Shared Function MusicPlayerGetPlayMode(player As Object) As UserPlayMode
        Return DirectCast(player, tbMusicPlayer).tbPlayMode
    End Function

    Friend Shared Function ProgressGetValue(args As Object) As Integer
        Return DirectCast(args, ProgressEventArgs).ProgressValue
    End Function

    Friend Shared Sub ControlsSetCurrentPosition(controls As Object, value As Double)
        DirectCast(controls, IWMPControls).CurrentPosition = value
    End Sub

    Friend Shared Sub MiniFormSetVoiceValue(form As Object, value As Integer)
        DirectCast(form, frmMini).tbVoiceValue = value
    End Sub

    ''' <summary>
    ''' RadioPrev, RadioNext and RadioPlay each make exactly one IPluginRadio call. A sequence such
    ''' as Next followed by Play needs two helper calls.
    ''' </summary>
    Friend Shared Sub RadioPrev(radio As Object)
        DirectCast(radio, IPluginRadio).Prev()
    End Sub

    Friend Shared Sub RadioNext(radio As Object)
        DirectCast(radio, IPluginRadio).Next()
    End Sub

    Friend Shared Sub RadioPlay(radio As Object)
        DirectCast(radio, IPluginRadio).Play()
    End Sub

    Friend Shared Sub InvokeRadioDownload(form As Object)
        DirectCast(form, MainForm).RadioDownload()
    End Sub

    Friend Shared Function MusicPlayerGetGoogleMusicID(player As Object) As Object
        Return DirectCast(player, tbMusicPlayer).tbGoogleMusicID
    End Function

    Friend Shared Function PlayerGetCurrentMedia(player As Object) As Object
        Return DirectCast(player, IWMPPlayer).CurrentMedia
    End Function

    Friend Shared Function PlayerGetPlaySource(player As Object) As PlaySource
        Return DirectCast(player, IWMPPlayer).PlaySource
    End Function

    Friend Shared Sub DownloadItemSetClass(item As Object, value As ResourceClass)
        DirectCast(item, MultiThreadDownloadItemInfo).Class = value
    End Sub

    Friend Shared Function DownloadManagerGoogleMusicDownload(manager As Object, first As Object, second As Object) As Object
        Return DirectCast(manager, IPluginDownloadManager).GoogleMusicDownload(DirectCast(first, String), DirectCast(second, String))
    End Function

    Friend Shared Function ClickGetEventFrom(args As Object) As ClickType
        Return DirectCast(args, ClickEventArgs).EventFrom
    End Function

    Friend Shared Sub MusicPlayerSetArtist(player As Object, value As Object)
        DirectCast(player, tbMusicPlayer).tbArtist = DirectCast(value, String)
    End Sub

    Friend Shared Function MusicInfoGetGoogleMusicID(info As Object) As Object
        Return DirectCast(info, MusicInfo).GoogleMusicID
    End Function

    Friend Shared Function MusicInfoListCount(list As Object) As Integer
        Return DirectCast(list, List(Of MusicInfo)).Count
    End Function

    Friend Shared Function Mp3InfoGetTitle(info As Object) As Object
        Return DirectCast(info, Mp3Info).Title
    End Function

    Friend Shared Sub MusicPlayerSetPlaySource(player As Object, value As PlaySource)
        DirectCast(player, tbMusicPlayer).tbPlaySource = value
    End Sub

    ''' <summary>
    ''' Reads the state carried by the event arguments, whereas PlayerGetPlayState below queries the
    ''' player object itself.
    ''' </summary>
    Friend Shared Function PlayStateChangedGetNewPlayState(args As Object) As WMPPlayState
        Return DirectCast(args, MediaPlayStateChangedEventArgs).NewPlayState
    End Function

    Friend Shared Function PlayerGetPlayState(player As Object) As WMPPlayState
        Return DirectCast(player, IWMPPlayer).PlayState
    End Function

    Friend Shared Sub MusicPlayerSetPlayMin(player As Object, value As Integer)
        DirectCast(player, tbMusicPlayer).tbPlayMin = value
    End Sub

    Friend Shared Function FolderConfigIniFile() As Object
        Return Folder.ConfigIniFile
    End Function

    Friend Shared Sub WebPageParaSetUrl(para As Object, value As Object)
        DirectCast(para, WebPagePara).URL = DirectCast(value, String)
    End Sub

    Friend Shared Function WebPageParaGetUrl(para As Object) As Object
        Return DirectCast(para, WebPagePara).URL
    End Function

    Friend Shared Function DeviceListCount(list As Object) As Integer
        Return DirectCast(list, List(Of iPhoneDevice)).Count
    End Function

    ''' <summary>
    ''' Style holds the window style bit flags, which callers can test with And against style
    ''' constants.
    ''' </summary>
    Friend Shared Function CreateParamsGetStyle(params As Object) As Integer
        Return DirectCast(params, System.Windows.Forms.CreateParams).Style
    End Function

    ''' <summary>
    ''' ExceptionObject is typed Object and need not be an Exception, so casting it to Exception can
    ''' fail.
    ''' </summary>
    Friend Shared Function UnhandledExceptionGetObject(args As Object) As Object
        Return DirectCast(args, UnhandledExceptionEventArgs).ExceptionObject
    End Function

    ''' <summary>
    ''' StringCallback takes a single String. The next two delegate types copy the
    ''' sender-and-arguments shape of the recovery and normal connection-changed events, so handlers
    ''' of those shapes can be held or invoked as delegates.
    ''' </summary>
    Private Delegate Sub StringCallback(value As String)
    Private Delegate Sub RecoveryConnectionChangedCallback(sender As Object, e As RecoveryConnectionChangedEventArgs)
    Private Delegate Sub ConnectionChangedCallback(sender As Object, e As ConnectionChangedEventArgs)
End Class
End Namespace
