#Region "Option"

Option Explicit On
Option Strict On

#End Region

#Region "Imports"

Imports System.IO
Imports quameVik.quameVik
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Text
Imports quameVik.Resources.ProcForm
Imports My
Imports quameVik.LiveUpdateHelper
Imports quameVik.Utility

#End Region

Namespace quameVik

    Partial Public Class ProcForm

        Inherits tbBaseGuiForm

#Region "Members"

#Region "Designer"

#End Region

#End Region

#Region "Funcs"

        ''' <summary>
        ''' Every helper here takes Object and narrows it with DirectCast. An argument of the wrong
        ''' type throws InvalidCastException, while Nothing passes the cast and fails at the member
        ''' access with NullReferenceException. ThreadException only receives exceptions raised on
        ''' Windows Forms message-loop threads.
        ''' </summary>
        Friend Shared Sub AddThreadExceptionHandler(c As Object)
            AddHandler System.Windows.Forms.Application.ThreadException, DirectCast(c, System.Threading.ThreadExceptionEventHandler)
        End Sub

        ''' <summary>
        ''' Removing a delegate that was never added does nothing.
        ''' </summary>
        Friend Shared Sub RemoveUnhandledExceptionHandler(c As Object, e As Object)
            RemoveHandler DirectCast(c, AppDomain).UnhandledException, DirectCast(e, UnhandledExceptionEventHandler)
        End Sub

        ''' <summary>
        ''' UnhandledException sees exceptions from any thread, but a handler cannot keep the
        ''' process from ending. It can only log.
        ''' </summary>
        Friend Shared Sub AddUnhandledExceptionHandler(c As Object, e As Object)
            AddHandler DirectCast(c, AppDomain).UnhandledException, DirectCast(e, UnhandledExceptionEventHandler)
        End Sub

        Friend Shared Function GetReadOnlyCollectionCount(c As Object) As Integer
            Return DirectCast(c, System.Collections.ObjectModel.ReadOnlyCollection(Of String)).Count
        End Function

        Friend Shared Function TrimString(c As Object) As Object
            Return DirectCast(c, String).Trim()
        End Function

        Friend Shared Function GetProcFormInstance() As Object
            Return Instance()
        End Function

        Friend Shared Sub InvokeInitMainForm(c As Object)
            DirectCast(c, ProcForm).InitMainForm()
        End Sub

        Friend Shared Sub SetPackageReader(c As Object)
            tbPlugins.PackageReader = DirectCast(c, IApplePackageReader)
        End Sub

        Friend Shared Function GetDownloadInstance() As Object
            Return MultiThreadDownload.Instance()
        End Function

        Friend Shared Sub SetPlayer(c As Object)
            tbPlugins.Player = DirectCast(c, IPluginPlayer)
        End Sub

        Friend Shared Function GetResourceSize(c As Object) As Long
            Return DirectCast(c, MultiThreadDownloadCompletedEventArgs).ResourceSize
        End Function

        Friend Shared Function GetItemInfo(c As Object) As Object
            Return DirectCast(c, MultiThreadDownloadItem).ItemInfo
        End Function

        ''' <summary>
        ''' Gives Nothing for a root such as "C:\" and an empty string for a bare file name.
        ''' </summary>
        Friend Shared Function GetDirectoryName(c As Object) As Object
            Return Path.GetDirectoryName(DirectCast(c, String))
        End Function

        Friend Shared Function CreateOtherFolderInfo(c As Object) As Object
            Return MusicSearch.CreateOtherFolderInfo(DirectCast(c, String))
        End Function

        Friend Shared Function AddMusicFolder(c As Object, e As Object) As Boolean
            DirectCast(c, MusicManage).AddMusicFolder(DirectCast(e, FolderInfo))
            Return e IsNot Nothing AndAlso Not String.IsNullOrEmpty(DirectCast(e, FolderInfo).MusicFolder)
        End Function

        Friend Shared Sub SetFormInterface(c As Object)
            DirectCast(c, ProcForm).SetInterface()
        End Sub

        Friend Shared Function GetLanguageString(c As Object, e As Object) As Object
            Return DirectCast(c, LanguageInterface).GetString(DirectCast(e, String))
        End Function

        Friend Shared Function ConcatStrings(c As Object, e As Object) As Object
            Return DirectCast(c, String) & DirectCast(e, String)
        End Function

        Friend Shared Function GetSettingMenuItem(c As Object) As Object
            Return DirectCast(c, ProcForm).tsmiSetting
        End Function

        ''' <summary>
        ''' StrComp returns -1, 0 or 1 and treats Nothing as an empty string. With g True the
        ''' comparison ignores case and follows the locale; with g False it is binary.
        ''' </summary>
        Friend Shared Function CompareStringValues(c As Object, e As Object, g As Boolean) As Integer
            Return StrComp(DirectCast(c, String), DirectCast(e, String), If(g, CompareMethod.Text, CompareMethod.Binary))
        End Function

        Friend Shared Sub InvokeShowMainForm(c As Object)
            DirectCast(c, ProcForm).ShowMainForm()
        End Sub

        Friend Shared Function GetCollectionEnumerator(c As Object) As Object
            Return DirectCast(c, ReadOnlyCollectionBase).GetEnumerator()
        End Function

        Friend Shared Function MoveNextItem(c As Object) As Boolean
            Return DirectCast(c, IEnumerator).MoveNext()
        End Function

        ''' <summary>
        ''' OpenForms changes as forms open and close. Enumerating it while a handler opens or
        ''' closes a form throws InvalidOperationException.
        ''' </summary>
        Friend Shared Function GetOpenForms() As Object
            Return Application.OpenForms
        End Function

        ''' <summary>
        ''' Current is only valid after MoveNext has returned True, and the collection must not
        ''' change during enumeration.
        ''' </summary>
        Friend Shared Function GetCurrentItem(c As Object) As Object
            Return DirectCast(c, IEnumerator).Current
        End Function

        Friend Shared Sub SetWindowState(c As Object, e As FormWindowState)
            DirectCast(c, Form).WindowState = e
        End Sub

        Friend Shared Sub InvokeHandleListAction(c As Object, e As Object, g As Object)
            DirectCast(c, ProcForm).HandleListAction(DirectCast(e, String), DirectCast(g, String))
        End Sub

        Friend Shared Sub InvokeHandleDecryptAction(c As Object, e As Object, g As Object)
            DirectCast(c, ProcForm).HandleDecryptAction(DirectCast(e, String), DirectCast(g, String))
        End Sub

        Friend Shared Sub InvokeHandleAnalyseAction(c As Object, e As Object, g As Object)
            DirectCast(c, ProcForm).HandleAnalyseAction(DirectCast(e, String), DirectCast(g, String))
        End Sub

        Friend Shared Function GetQueryParamValue(c As Object, e As Object, g As Object) As Object
            Return Utility.GetParamValueFromQuery(DirectCast(c, String), DirectCast(e, String), DirectCast(g, String))
        End Function

        ''' <summary>
        ''' Fills the Visual Basic Err object the same way a Catch block does.
        ''' </summary>
        Friend Shared Sub SetProjectErrorValue(c As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(DirectCast(c, Exception))
        End Sub

        ''' <summary>
        ''' An empty search string always gives True, and Nothing throws ArgumentNullException.
        ''' </summary>
        Friend Shared Function StringContains(c As Object, e As Object) As Boolean
            Return DirectCast(c, String).Contains(DirectCast(e, String))
        End Function

        ''' <summary>
        ''' Follows the current culture. Under Turkish rules "I" becomes a dotless i, which breaks
        ''' comparisons against fixed ASCII keywords.
        ''' </summary>
        Friend Shared Function ToLowerString(c As Object) As Object
            Return DirectCast(c, String).ToLower()
        End Function

        Friend Shared Sub InvokeDownloadApp(c As Object, e As Object, g As Object, m As Object)
            DirectCast(c, ProcForm).DownloadApp(DirectCast(e, String), DirectCast(g, String), DirectCast(m, String))
        End Sub

        ''' <summary>
        ''' Culture-sensitive. It returns -1 when the text is not found and 0 for an empty search
        ''' string; a Nothing search string throws ArgumentNullException.
        ''' </summary>
        Friend Shared Function StringIndexOf(c As Object, e As Object) As Integer
            Return DirectCast(c, String).IndexOf(DirectCast(e, String))
        End Function

        ''' <summary>
        ''' CBool accepts Booleans, numbers (zero is False, anything else True) and strings holding
        ''' True, False or a number. Nothing gives False, and other text throws
        ''' InvalidCastException.
        ''' </summary>
        Friend Shared Function ToBooleanValue(c As Object) As Boolean
            Return CBool(c)
        End Function

        Friend Shared Function GetQueryParamValueWithFlag(c As Object, e As Object, g As Object, m As Boolean) As Object
            Return Utility.GetParamValueFromQuery(DirectCast(c, String), DirectCast(e, String), DirectCast(g, String), m)
        End Function

        Friend Shared Function GetKeyArray() As Object
            Return Utility.KeyArray
        End Function

        Friend Shared Sub InvokeOpenWebPage(c As Object, e As Object)
            DirectCast(c, ProcForm).OpenWebPage(DirectCast(e, String))
        End Sub

        Friend Shared Sub InvokeOpenDefaultSite(c As Object)
            DirectCast(c, ProcForm).OpenDefaultSite()
        End Sub

        ''' <summary>
        ''' IIf is an ordinary function, so both e and g are evaluated before the choice is made.
        ''' Neither argument may depend on c being true or false.
        ''' </summary>
        Friend Shared Function IIfValue(c As Boolean, e As Object, g As Object) As Object
            Return IIf(c, e, g)
        End Function

        Friend Shared Sub InvokeShowFailedMessage(c As Object)
            DirectCast(c, ProcForm).ShowFailedMessage()
        End Sub

        Friend Shared Function IsWorkerBusy(c As Object) As Boolean
            Return DirectCast(c, System.ComponentModel.BackgroundWorker).IsBusy
        End Function

        Friend Shared Function DecryptDesString(c As Object, e As Object, g As Object) As Object
            Return Common.DecryptDES(DirectCast(c, String), DirectCast(e, String), DirectCast(g, String))
        End Function

        Friend Shared Sub RemoveRunWorkerCompletedHandler(c As Object, e As Object)
            RemoveHandler DirectCast(c, System.ComponentModel.BackgroundWorker).RunWorkerCompleted, DirectCast(e, System.ComponentModel.RunWorkerCompletedEventHandler)
        End Sub

        ''' <summary>
        ''' Adding the same handler twice makes it run twice per completion, so pair each add with
        ''' RemoveRunWorkerCompletedHandler.
        ''' </summary>
        Friend Shared Sub AddRunWorkerCompletedHandler(c As Object, e As Object)
            AddHandler DirectCast(c, System.ComponentModel.BackgroundWorker).RunWorkerCompleted, DirectCast(e, System.ComponentModel.RunWorkerCompletedEventHandler)
        End Sub

        Friend Shared Function ShowMessageBox(c As Object, e As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return tbMessageBox.Show(DirectCast(c, String), DirectCast(e, String), buttons, icon)
        End Function

        ''' <summary>
        ''' This value reaches RunWorkerCompleted as e.Result. Reading e.Result there throws if
        ''' DoWork ended with an exception.
        ''' </summary>
        Friend Shared Sub SetWorkResult(c As Object, e As Object)
            DirectCast(c, System.ComponentModel.DoWorkEventArgs).Result = e
        End Sub

        Friend Shared Sub SetItemType(c As Object, e As ResourceType)
            DirectCast(c, MultiThreadDownloadItemInfo).Type = e
        End Sub

        Friend Shared Sub SetItemClass(c As Object, e As ResourceClass)
            DirectCast(c, MultiThreadDownloadItemInfo).Class = e
        End Sub

        ''' <summary>
        ''' Case-sensitive and culture-aware, so ".MP3" does not match ".mp3".
        ''' </summary>
        Friend Shared Function StringEndsWith(c As Object, e As Object) As Boolean
            Return DirectCast(c, String).EndsWith(DirectCast(e, String))
        End Function

        Friend Shared Function GetItemUrl(c As Object) As Object
            Return DirectCast(c, MultiThreadDownloadItemInfo).Url
        End Function

        ''' <summary>
        ''' Percent-escapes stay in place (a space remains "%20") and any query part is dropped.
        ''' </summary>
        Friend Shared Function GetAbsolutePath(c As Object) As Object
            Return DirectCast(c, Uri).AbsolutePath
        End Function

        ''' <summary>
        ''' Returns the text after the last separator, so a path ending in a slash gives an empty
        ''' string.
        ''' </summary>
        Friend Shared Function GetFileName(c As Object) As Object
            Return Path.GetFileName(DirectCast(c, String))
        End Function

        Friend Shared Sub SetItemName(c As Object, e As Object)
            DirectCast(c, MultiThreadDownloadItemInfo).Name = DirectCast(e, String)
        End Sub

        Friend Shared Function GetDownloadManager() As Object
            Return tbPlugins.DownloadManager
        End Function

        Friend Shared Function CreateDownloadTask(c As Object, e As Object) As Object
            Return DirectCast(c, MultiThreadDownload).NewTask(DirectCast(e, MultiThreadDownloadItemInfo))
        End Function

        ''' <summary>
        ''' Resets Err so later checks do not see an earlier error.
        ''' </summary>
        Friend Shared Sub ClearProjectErrorValue()
            Err.Clear()
        End Sub

        Friend Shared Sub OpenExplorerFolder(c As Object)
            Common.OpenExplorer(DirectCast(c, String))
        End Sub

        ''' <summary>
        ''' The Boolean is ignoreCase. Nothing sorts before any string, and the comparison follows
        ''' the current culture.
        ''' </summary>
        Friend Shared Function CompareStringsIgnoreCase(c As Object, e As Object, g As Boolean) As Integer
            Return String.Compare(DirectCast(c, String), DirectCast(e, String), g)
        End Function

        Friend Shared Function ExceptionToString(c As Object) As Object
            Return DirectCast(c, Exception).ToString()
        End Function

        Friend Shared Sub LogExceptionText(c As Object, e As Object)
            Common.LogException(DirectCast(c, String), DirectCast(e, String))
        End Sub

        Friend Shared Function IsStringEmpty(c As Object) As Boolean
            Return String.IsNullOrEmpty(DirectCast(c, String))
        End Function

        Friend Shared Sub ActivateForm(c As Object)
            DirectCast(c, Form).Activate()
        End Sub

        Friend Shared Function GetTypeFromHandle(c As RuntimeTypeHandle) As Type
            Return Type.GetTypeFromHandle(c)
        End Function

        ''' <summary>
        ''' ShowDialog blocks until the form closes and does not dispose it, so the caller has to
        ''' dispose it.
        ''' </summary>
        Friend Shared Function ShowFormDialog(c As Object) As DialogResult
            Return DirectCast(c, Form).ShowDialog()
        End Function

        Friend Shared Function GetDropDownItems(c As Object) As Object
            Return DirectCast(c, ToolStripDropDownItem).DropDownItems
        End Function

        ''' <summary>
        ''' Clear detaches the items without disposing them.
        ''' </summary>
        Friend Shared Sub ClearItems(c As Object)
            DirectCast(c, ToolStripItemCollection).Clear()
        End Sub

        ''' <summary>
        ''' ContainsKey matches the item Name, ignoring case, not its displayed Text.
        ''' </summary>
        Friend Shared Function ItemsContainKey(c As Object, e As Object) As Boolean
            Return DirectCast(c, ToolStripItemCollection).ContainsKey(DirectCast(e, String))
        End Function

        Friend Shared Function GetLangDisplayName(c As Object) As Object
            Return DirectCast(c, LangInfo).LangDisplayName
        End Function

        Friend Shared Function GetLangName(c As Object) As Object
            Return DirectCast(c, LangInfo).LangName
        End Function

        ''' <summary>
        ''' Returns the index of the new item.
        ''' </summary>
        Friend Shared Function AddToolStripItem(c As Object, e As Object) As Integer
            Return DirectCast(c, ToolStripItemCollection).Add(DirectCast(e, ToolStripItem))
        End Function

        Friend Shared Sub DisposeObject(c As Object)
            DirectCast(c, IDisposable).Dispose()
        End Sub

        Friend Shared Sub InvokeExitApp(c As Object)
            DirectCast(c, ProcForm).EixtApp()
        End Sub

        Friend Shared Function GetStartInfo(c As Object) As Object
            Return DirectCast(c, Process).StartInfo
        End Function

        Friend Shared Function GetAppFolder() As Object
            Return Folder.AppFolder
        End Function

        ''' <summary>
        ''' The working directory can differ from the executable's folder, for example when the
        ''' program is started from a shortcut or by another process.
        ''' </summary>
        Friend Shared Function GetCurrentDirectoryPath() As Object
            Return Directory.GetCurrentDirectory()
        End Function

        ''' <summary>
        ''' If e is rooted, Path.Combine returns e and ignores c.
        ''' </summary>
        Friend Shared Function CombinePath(c As Object, e As Object) As Object
            Return Path.Combine(DirectCast(c, String), DirectCast(e, String))
        End Function

        Friend Shared Function GetMyApplication() As Object
            Return My.Application
        End Function

        Friend Shared Function GetAssemblyInfo(c As Object) As Object
            Return DirectCast(c, Microsoft.VisualBasic.ApplicationServices.ApplicationBase).Info
        End Function

        Friend Shared Function GetInfoDirectoryPath(c As Object) As Object
            Return DirectCast(c, Microsoft.VisualBasic.ApplicationServices.AssemblyInfo).DirectoryPath
        End Function

        Friend Shared Function FileExists(c As Object) As Boolean
            Return File.Exists(DirectCast(c, String))
        End Function

        ''' <summary>
        ''' With e False, a directory that still holds entries throws IOException; with True,
        ''' everything beneath it is removed. A missing directory throws DirectoryNotFoundException.
        ''' </summary>
        Friend Shared Sub DeleteDirectory(c As Object, e As Boolean)
            Directory.Delete(DirectCast(c, String), e)
        End Sub

        ''' <summary>
        ''' A missing file does not throw, but a missing folder, a file in use or a read-only file
        ''' does.
        ''' </summary>
        Friend Shared Sub DeleteFile(c As Object)
            File.Delete(DirectCast(c, String))
        End Sub

        Friend Shared Function GetExecutablePath() As Object
            Return System.Windows.Forms.Application.ExecutablePath
        End Function

        Friend Shared Sub StartLiveUpdate(c As Object, e As Object, g As Object, m As Object)
            LiveUpdateHelper.StartLiveUpdateExe(DirectCast(c, String), DirectCast(e, String), DirectCast(g, String), DirectCast(m, String))
        End Sub

        Friend Shared Function GetCheckUpdateWorker(c As Object) As Object
            Return DirectCast(c, ProcForm).bgwCheckUpdate
        End Function

        ''' <summary>
        ''' RunWorkerAsync throws InvalidOperationException while the worker is still running, so
        ''' check IsWorkerBusy first. The argument arrives in DoWork as e.Argument.
        ''' </summary>
        Friend Shared Sub RunWorkerAsyncWith(c As Object, e As Object)
            DirectCast(c, System.ComponentModel.BackgroundWorker).RunWorkerAsync(e)
        End Sub

        Friend Shared Sub InvokeBgWorkerReady(c As Object)
            DirectCast(c, ProcForm).bgWorkerReady()
        End Sub

        ''' <summary>
        ''' IsAvailable only reports that some network connection is up, not that any particular
        ''' server can be reached.
        ''' </summary>
        Friend Shared Function IsNetworkAvailable(c As Object) As Boolean
            Return DirectCast(c, Microsoft.VisualBasic.Devices.Network).IsAvailable
        End Function

        Friend Shared Sub InvokeVersionManageCheck(c As Object, e As Boolean, g As Object)
            DirectCast(c, ProcForm).VersionManageCheck(e, DirectCast(g, String))
        End Sub

        Friend Shared Function GetAssemblyVersion(c As Object) As Object
            Return DirectCast(c, Microsoft.VisualBasic.ApplicationServices.AssemblyInfo).Version
        End Function

        Friend Shared Function GetUpgradeTimer(c As Object) As Object
            Return DirectCast(c, ProcForm).tmrUpgrade
        End Function

        Friend Shared Function CheckFormExist(c As Type) As Object
            Return Common.CheckFormExist(c)
        End Function

        Friend Shared Function GetUpdateUrlNotInChina() As Object
            Return WebUrl.UrlUpdateNotInChina
        End Function

        Friend Shared Function GetUtf8Encoding() As Object
            Return Encoding.UTF8
        End Function

        Friend Shared Function GetContentFromUrl(c As Object, e As Object, g As Integer) As Object
            Return Utility.GetContentStringFromUrl(DirectCast(c, String), DirectCast(e, Encoding), g)
        End Function

        Friend Shared Function GetCheckIcon3() As Object
            Return My.Resources.quameVik_check3
        End Function

        Friend Shared Sub SetNotifyIcon(c As Object, e As Object)
            DirectCast(c, NotifyIcon).Icon = DirectCast(e, Icon)
        End Sub

        Friend Shared Function GetCheckIcon4() As Object
            Return My.Resources.quameVik_check4
        End Function

        ''' <summary>
        ''' Windows treats -1 for both sizes as a request to trim the working set as far as it can.
        ''' Trimmed pages are read back on their next use, so this lowers the reported memory, not
        ''' the memory the process actually needs.
        ''' </summary>
        Friend Shared Function SetWorkingSetSize(c As IntPtr, e As Integer, g As Integer) As Boolean
            Return NativeMethods.SetProcessWorkingSetSize(c, e, g)
        End Function

        Friend Shared Sub InvokeCheckTuiExist(c As Object)
            DirectCast(c, ProcForm).CheckTuiExist()
        End Sub

        Friend Shared Sub InvokeReleaseMemory(c As Object)
            DirectCast(c, ProcForm).WaitReleaseMemorySearch()
        End Sub

        Friend Shared Function GetDeviceCache() As Object
            Return tbDeviceCache.GetInstanse()
        End Function

        Friend Shared Function GetVersionInfoCache() As Object
            Return tbVersionInfoCache.GetInstanse()
        End Function

        Friend Shared Sub SaveVersionInfoCache(c As Object)
            DirectCast(c, tbVersionInfoCache).Save()
        End Sub

        Friend Shared Sub SetVersionMac(c As Object, e As Object)
            DirectCast(c, tbVersionInfo).mac = DirectCast(e, String)
        End Sub

        Friend Shared Sub SetVersionText(c As Object, e As Object)
            DirectCast(c, tbVersionInfo).Version = DirectCast(e, String)
        End Sub

        Friend Shared Function GetOsTypeValue() As Object
            Return Common.GetOsType()
        End Function

        Friend Shared Function GetComponentService(c As Object, e As Type) As Object
            Return DirectCast(c, ProcForm).GetService(e)
        End Function

        Friend Shared Function GetLoginUid(c As Object) As Object
            Return DirectCast(c, IPluginLogin).Uid
        End Function

        ''' <summary>
        ''' CInt parses the string with the current culture and rounds halves to even. With "." as
        ''' the decimal separator, "2.5" gives 2 and "3.5" gives 4. Non-numeric text throws
        ''' InvalidCastException, and values outside the Integer range throw OverflowException.
        ''' </summary>
        Friend Shared Function ToIntegerValue(c As Object) As Integer
            Return CInt(DirectCast(c, String))
        End Function

        Friend Shared Sub SetVersionUid(c As Object, e As Integer)
            DirectCast(c, tbVersionInfo).uid = e
        End Sub

#End Region

    End Class

End Namespace
