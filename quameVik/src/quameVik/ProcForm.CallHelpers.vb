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
        Friend Shared Sub AddThreadExceptionHandler(handler As Object)
            AddHandler System.Windows.Forms.Application.ThreadException, DirectCast(handler, System.Threading.ThreadExceptionEventHandler)
        End Sub

        ''' <summary>
        ''' Removing a delegate that was never added does nothing.
        ''' </summary>
        Friend Shared Sub RemoveUnhandledExceptionHandler(domain As Object, handler As Object)
            RemoveHandler DirectCast(domain, AppDomain).UnhandledException, DirectCast(handler, UnhandledExceptionEventHandler)
        End Sub

        ''' <summary>
        ''' UnhandledException sees exceptions from any thread, but a handler cannot keep the
        ''' process from ending. It can only log.
        ''' </summary>
        Friend Shared Sub AddUnhandledExceptionHandler(domain As Object, handler As Object)
            AddHandler DirectCast(domain, AppDomain).UnhandledException, DirectCast(handler, UnhandledExceptionEventHandler)
        End Sub

        Friend Shared Function GetReadOnlyCollectionCount(collection As Object) As Integer
            Return DirectCast(collection, System.Collections.ObjectModel.ReadOnlyCollection(Of String)).Count
        End Function

        Friend Shared Function TrimString(text As Object) As Object
            Return DirectCast(text, String).Trim()
        End Function

        Friend Shared Function GetProcFormInstance() As Object
            Return Instance()
        End Function

        Friend Shared Sub InvokeInitMainForm(frm As Object)
            DirectCast(frm, ProcForm).InitMainForm()
        End Sub

        Friend Shared Sub SetPackageReader(reader As Object)
            tbPlugins.PackageReader = DirectCast(reader, IApplePackageReader)
        End Sub

        Friend Shared Function GetDownloadInstance() As Object
            Return MultiThreadDownload.Instance()
        End Function

        Friend Shared Sub SetPlayer(player As Object)
            tbPlugins.Player = DirectCast(player, IPluginPlayer)
        End Sub

        Friend Shared Function GetResourceSize(args As Object) As Long
            Return DirectCast(args, MultiThreadDownloadCompletedEventArgs).ResourceSize
        End Function

        Friend Shared Function GetItemInfo(item As Object) As Object
            Return DirectCast(item, MultiThreadDownloadItem).ItemInfo
        End Function

        ''' <summary>
        ''' Gives Nothing for a root such as "C:\" and an empty string for a bare file name.
        ''' </summary>
        Friend Shared Function GetDirectoryName(filePath As Object) As Object
            Return Path.GetDirectoryName(DirectCast(filePath, String))
        End Function

        Friend Shared Function CreateOtherFolderInfo(folderPath As Object) As Object
            Return MusicSearch.CreateOtherFolderInfo(DirectCast(folderPath, String))
        End Function

        Friend Shared Function AddMusicFolder(musicManage As Object, folder As Object) As Boolean
            DirectCast(musicManage, MusicManage).AddMusicFolder(DirectCast(folder, FolderInfo))
            Return folder IsNot Nothing AndAlso Not String.IsNullOrEmpty(DirectCast(folder, FolderInfo).MusicFolder)
        End Function

        Friend Shared Sub SetFormInterface(frm As Object)
            DirectCast(frm, ProcForm).SetInterface()
        End Sub

        Friend Shared Function GetLanguageString(lang As Object, key As Object) As Object
            Return DirectCast(lang, LanguageInterface).GetString(DirectCast(key, String))
        End Function

        Friend Shared Function ConcatStrings(str1 As Object, str2 As Object) As Object
            Return DirectCast(str1, String) & DirectCast(str2, String)
        End Function

        Friend Shared Function GetSettingMenuItem(frm As Object) As Object
            Return DirectCast(frm, ProcForm).tsmiSetting
        End Function

        ''' <summary>
        ''' StrComp returns -1, 0 or 1 and treats Nothing as an empty string. With ignoreCase True the
        ''' comparison ignores case and follows the locale; with ignoreCase False it is binary.
        ''' </summary>
        Friend Shared Function CompareStringValues(str1 As Object, str2 As Object, ignoreCase As Boolean) As Integer
            Return StrComp(DirectCast(str1, String), DirectCast(str2, String), If(ignoreCase, CompareMethod.Text, CompareMethod.Binary))
        End Function

        Friend Shared Sub InvokeShowMainForm(frm As Object)
            DirectCast(frm, ProcForm).ShowMainForm()
        End Sub

        Friend Shared Function GetCollectionEnumerator(collection As Object) As Object
            Return DirectCast(collection, ReadOnlyCollectionBase).GetEnumerator()
        End Function

        Friend Shared Function MoveNextItem(enumerator As Object) As Boolean
            Return DirectCast(enumerator, IEnumerator).MoveNext()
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
        Friend Shared Function GetCurrentItem(enumerator As Object) As Object
            Return DirectCast(enumerator, IEnumerator).Current
        End Function

        Friend Shared Sub SetWindowState(frm As Object, state As FormWindowState)
            DirectCast(frm, Form).WindowState = state
        End Sub

        Friend Shared Sub InvokeHandleListAction(frm As Object, strArgs As Object, strQuery As Object)
            DirectCast(frm, ProcForm).HandleListAction(DirectCast(strArgs, String), DirectCast(strQuery, String))
        End Sub

        Friend Shared Sub InvokeHandleDecryptAction(frm As Object, strArgs As Object, strQuery As Object)
            DirectCast(frm, ProcForm).HandleDecryptAction(DirectCast(strArgs, String), DirectCast(strQuery, String))
        End Sub

        Friend Shared Sub InvokeHandleAnalyseAction(frm As Object, strArgs As Object, strQuery As Object)
            DirectCast(frm, ProcForm).HandleAnalyseAction(DirectCast(strArgs, String), DirectCast(strQuery, String))
        End Sub

        Friend Shared Function GetQueryParamValue(name As Object, query As Object, queryStart As Object) As Object
            Return Utility.GetParamValueFromQuery(DirectCast(name, String), DirectCast(query, String), DirectCast(queryStart, String))
        End Function

        ''' <summary>
        ''' Fills the Visual Basic Err object the same way a Catch block does.
        ''' </summary>
        Friend Shared Sub SetProjectErrorValue(ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(DirectCast(ex, Exception))
        End Sub

        ''' <summary>
        ''' An empty search string always gives True, and Nothing throws ArgumentNullException.
        ''' </summary>
        Friend Shared Function StringContains(text As Object, value As Object) As Boolean
            Return DirectCast(text, String).Contains(DirectCast(value, String))
        End Function

        ''' <summary>
        ''' Follows the current culture. Under Turkish rules "I" becomes a dotless i, which breaks
        ''' comparisons against fixed ASCII keywords.
        ''' </summary>
        Friend Shared Function ToLowerString(text As Object) As Object
            Return DirectCast(text, String).ToLower()
        End Function

        Friend Shared Sub InvokeDownloadApp(frm As Object, strUrl As Object, strName As Object, strParam As Object)
            DirectCast(frm, ProcForm).DownloadApp(DirectCast(strUrl, String), DirectCast(strName, String), DirectCast(strParam, String))
        End Sub

        ''' <summary>
        ''' Culture-sensitive. It returns -1 when the text is not found and 0 for an empty search
        ''' string; a Nothing search string throws ArgumentNullException.
        ''' </summary>
        Friend Shared Function StringIndexOf(text As Object, value As Object) As Integer
            Return DirectCast(text, String).IndexOf(DirectCast(value, String))
        End Function

        ''' <summary>
        ''' CBool accepts Booleans, numbers (zero is False, anything else True) and strings holding
        ''' True, False or a number. Nothing gives False, and other text throws
        ''' InvalidCastException.
        ''' </summary>
        Friend Shared Function ToBooleanValue(value As Object) As Boolean
            Return CBool(value)
        End Function

        Friend Shared Function GetQueryParamValueWithFlag(name As Object, query As Object, queryStart As Object, isUrlDecode As Boolean) As Object
            Return Utility.GetParamValueFromQuery(DirectCast(name, String), DirectCast(query, String), DirectCast(queryStart, String), isUrlDecode)
        End Function

        Friend Shared Function GetKeyArray() As Object
            Return Utility.KeyArray
        End Function

        Friend Shared Sub InvokeOpenWebPage(frm As Object, strUrl As Object)
            DirectCast(frm, ProcForm).OpenWebPage(DirectCast(strUrl, String))
        End Sub

        Friend Shared Sub InvokeOpenDefaultSite(frm As Object)
            DirectCast(frm, ProcForm).OpenDefaultSite()
        End Sub

        ''' <summary>
        ''' IIf is an ordinary function, so both truePart and falsePart are evaluated before the choice is made.
        ''' Neither argument may depend on condition being true or false.
        ''' </summary>
        Friend Shared Function IIfValue(condition As Boolean, truePart As Object, falsePart As Object) As Object
            Return IIf(condition, truePart, falsePart)
        End Function

        Friend Shared Sub InvokeShowFailedMessage(frm As Object)
            DirectCast(frm, ProcForm).ShowFailedMessage()
        End Sub

        Friend Shared Function IsWorkerBusy(worker As Object) As Boolean
            Return DirectCast(worker, System.ComponentModel.BackgroundWorker).IsBusy
        End Function

        Friend Shared Function DecryptDesString(text As Object, key As Object, iv As Object) As Object
            Return Common.DecryptDES(DirectCast(text, String), DirectCast(key, String), DirectCast(iv, String))
        End Function

        Friend Shared Sub RemoveRunWorkerCompletedHandler(worker As Object, handler As Object)
            RemoveHandler DirectCast(worker, System.ComponentModel.BackgroundWorker).RunWorkerCompleted, DirectCast(handler, System.ComponentModel.RunWorkerCompletedEventHandler)
        End Sub

        ''' <summary>
        ''' Adding the same handler twice makes it run twice per completion, so pair each add with
        ''' RemoveRunWorkerCompletedHandler.
        ''' </summary>
        Friend Shared Sub AddRunWorkerCompletedHandler(worker As Object, handler As Object)
            AddHandler DirectCast(worker, System.ComponentModel.BackgroundWorker).RunWorkerCompleted, DirectCast(handler, System.ComponentModel.RunWorkerCompletedEventHandler)
        End Sub

        Friend Shared Function ShowMessageBox(text As Object, caption As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return tbMessageBox.Show(DirectCast(text, String), DirectCast(caption, String), buttons, icon)
        End Function

        ''' <summary>
        ''' This value reaches RunWorkerCompleted as e.Result. Reading e.Result there throws if
        ''' DoWork ended with an exception.
        ''' </summary>
        Friend Shared Sub SetWorkResult(args As Object, value As Object)
            DirectCast(args, System.ComponentModel.DoWorkEventArgs).Result = value
        End Sub

        Friend Shared Sub SetItemType(itemInfo As Object, value As ResourceType)
            DirectCast(itemInfo, MultiThreadDownloadItemInfo).Type = value
        End Sub

        Friend Shared Sub SetItemClass(itemInfo As Object, value As ResourceClass)
            DirectCast(itemInfo, MultiThreadDownloadItemInfo).Class = value
        End Sub

        ''' <summary>
        ''' Case-sensitive and culture-aware, so ".MP3" does not match ".mp3".
        ''' </summary>
        Friend Shared Function StringEndsWith(text As Object, value As Object) As Boolean
            Return DirectCast(text, String).EndsWith(DirectCast(value, String))
        End Function

        Friend Shared Function GetItemUrl(itemInfo As Object) As Object
            Return DirectCast(itemInfo, MultiThreadDownloadItemInfo).Url
        End Function

        ''' <summary>
        ''' Percent-escapes stay in place (a space remains "%20") and any query part is dropped.
        ''' </summary>
        Friend Shared Function GetAbsolutePath(address As Object) As Object
            Return DirectCast(address, Uri).AbsolutePath
        End Function

        ''' <summary>
        ''' Returns the text after the last separator, so a path ending in a slash gives an empty
        ''' string.
        ''' </summary>
        Friend Shared Function GetFileName(filePath As Object) As Object
            Return Path.GetFileName(DirectCast(filePath, String))
        End Function

        Friend Shared Sub SetItemName(itemInfo As Object, value As Object)
            DirectCast(itemInfo, MultiThreadDownloadItemInfo).Name = DirectCast(value, String)
        End Sub

        Friend Shared Function GetDownloadManager() As Object
            Return tbPlugins.DownloadManager
        End Function

        Friend Shared Function CreateDownloadTask(downloadManager As Object, itemInfo As Object) As Object
            Return DirectCast(downloadManager, MultiThreadDownload).NewTask(DirectCast(itemInfo, MultiThreadDownloadItemInfo))
        End Function

        ''' <summary>
        ''' Resets Err so later checks do not see an earlier error.
        ''' </summary>
        Friend Shared Sub ClearProjectErrorValue()
            Err.Clear()
        End Sub

        Friend Shared Sub OpenExplorerFolder(folderPath As Object)
            Common.OpenExplorer(DirectCast(folderPath, String))
        End Sub

        ''' <summary>
        ''' The Boolean is ignoreCase. Nothing sorts before any string, and the comparison follows
        ''' the current culture.
        ''' </summary>
        Friend Shared Function CompareStringsIgnoreCase(str1 As Object, str2 As Object, ignoreCase As Boolean) As Integer
            Return String.Compare(DirectCast(str1, String), DirectCast(str2, String), ignoreCase)
        End Function

        Friend Shared Function ExceptionToString(ex As Object) As Object
            Return DirectCast(ex, Exception).ToString()
        End Function

        Friend Shared Sub LogExceptionText(text As Object, source As Object)
            Common.LogException(DirectCast(text, String), DirectCast(source, String))
        End Sub

        Friend Shared Function IsStringEmpty(text As Object) As Boolean
            Return String.IsNullOrEmpty(DirectCast(text, String))
        End Function

        Friend Shared Sub ActivateForm(frm As Object)
            DirectCast(frm, Form).Activate()
        End Sub

        Friend Shared Function GetTypeFromHandle(handle As RuntimeTypeHandle) As Type
            Return Type.GetTypeFromHandle(handle)
        End Function

        ''' <summary>
        ''' ShowDialog blocks until the form closes and does not dispose it, so the caller has to
        ''' dispose it.
        ''' </summary>
        Friend Shared Function ShowFormDialog(frm As Object) As DialogResult
            Return DirectCast(frm, Form).ShowDialog()
        End Function

        Friend Shared Function GetDropDownItems(menuItem As Object) As Object
            Return DirectCast(menuItem, ToolStripDropDownItem).DropDownItems
        End Function

        ''' <summary>
        ''' Clear detaches the items without disposing them.
        ''' </summary>
        Friend Shared Sub ClearItems(items As Object)
            DirectCast(items, ToolStripItemCollection).Clear()
        End Sub

        ''' <summary>
        ''' ContainsKey matches the item Name, ignoring case, not its displayed Text.
        ''' </summary>
        Friend Shared Function ItemsContainKey(items As Object, key As Object) As Boolean
            Return DirectCast(items, ToolStripItemCollection).ContainsKey(DirectCast(key, String))
        End Function

        Friend Shared Function GetLangDisplayName(langInfo As Object) As Object
            Return DirectCast(langInfo, LangInfo).LangDisplayName
        End Function

        Friend Shared Function GetLangName(langInfo As Object) As Object
            Return DirectCast(langInfo, LangInfo).LangName
        End Function

        ''' <summary>
        ''' Returns the index of the new item.
        ''' </summary>
        Friend Shared Function AddToolStripItem(items As Object, item As Object) As Integer
            Return DirectCast(items, ToolStripItemCollection).Add(DirectCast(item, ToolStripItem))
        End Function

        Friend Shared Sub DisposeObject(disposable As Object)
            DirectCast(disposable, IDisposable).Dispose()
        End Sub

        Friend Shared Sub InvokeExitApp(frm As Object)
            DirectCast(frm, ProcForm).EixtApp()
        End Sub

        Friend Shared Function GetStartInfo(proc As Object) As Object
            Return DirectCast(proc, Process).StartInfo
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
        ''' If path2 is rooted, Path.Combine returns path2 and ignores path1.
        ''' </summary>
        Friend Shared Function CombinePath(path1 As Object, path2 As Object) As Object
            Return Path.Combine(DirectCast(path1, String), DirectCast(path2, String))
        End Function

        Friend Shared Function GetMyApplication() As Object
            Return My.Application
        End Function

        Friend Shared Function GetAssemblyInfo(app As Object) As Object
            Return DirectCast(app, Microsoft.VisualBasic.ApplicationServices.ApplicationBase).Info
        End Function

        Friend Shared Function GetInfoDirectoryPath(info As Object) As Object
            Return DirectCast(info, Microsoft.VisualBasic.ApplicationServices.AssemblyInfo).DirectoryPath
        End Function

        Friend Shared Function FileExists(filePath As Object) As Boolean
            Return File.Exists(DirectCast(filePath, String))
        End Function

        ''' <summary>
        ''' With recursive False, a directory that still holds entries throws IOException; with True,
        ''' everything beneath it is removed. A missing directory throws DirectoryNotFoundException.
        ''' </summary>
        Friend Shared Sub DeleteDirectory(folderPath As Object, recursive As Boolean)
            Directory.Delete(DirectCast(folderPath, String), recursive)
        End Sub

        ''' <summary>
        ''' A missing file does not throw, but a missing folder, a file in use or a read-only file
        ''' does.
        ''' </summary>
        Friend Shared Sub DeleteFile(filePath As Object)
            File.Delete(DirectCast(filePath, String))
        End Sub

        Friend Shared Function GetExecutablePath() As Object
            Return System.Windows.Forms.Application.ExecutablePath
        End Function

        Friend Shared Sub StartLiveUpdate(zipFile As Object, upgradeFolder As Object, softPath As Object, softVersion As Object)
            LiveUpdateHelper.StartLiveUpdateExe(DirectCast(zipFile, String), DirectCast(upgradeFolder, String), DirectCast(softPath, String), DirectCast(softVersion, String))
        End Sub

        Friend Shared Function GetCheckUpdateWorker(frm As Object) As Object
            Return DirectCast(frm, ProcForm).bgwCheckUpdate
        End Function

        ''' <summary>
        ''' RunWorkerAsync throws InvalidOperationException while the worker is still running, so
        ''' check IsWorkerBusy first. The argument arrives in DoWork as e.Argument.
        ''' </summary>
        Friend Shared Sub RunWorkerAsyncWith(worker As Object, argument As Object)
            DirectCast(worker, System.ComponentModel.BackgroundWorker).RunWorkerAsync(argument)
        End Sub

        Friend Shared Sub InvokeBgWorkerReady(frm As Object)
            DirectCast(frm, ProcForm).bgWorkerReady()
        End Sub

        ''' <summary>
        ''' IsAvailable only reports that some network connection is up, not that any particular
        ''' server can be reached.
        ''' </summary>
        Friend Shared Function IsNetworkAvailable(network As Object) As Boolean
            Return DirectCast(network, Microsoft.VisualBasic.Devices.Network).IsAvailable
        End Function

        Friend Shared Sub InvokeVersionManageCheck(frm As Object, isSawTip As Boolean, msgTips As Object)
            DirectCast(frm, ProcForm).VersionManageCheck(isSawTip, DirectCast(msgTips, String))
        End Sub

        Friend Shared Function GetAssemblyVersion(info As Object) As Object
            Return DirectCast(info, Microsoft.VisualBasic.ApplicationServices.AssemblyInfo).Version
        End Function

        Friend Shared Function GetUpgradeTimer(frm As Object) As Object
            Return DirectCast(frm, ProcForm).tmrUpgrade
        End Function

        Friend Shared Function CheckFormExist(formType As Type) As Object
            Return Common.CheckFormExist(formType)
        End Function

        Friend Shared Function GetUpdateUrlNotInChina() As Object
            Return WebUrl.UrlUpdateNotInChina
        End Function

        Friend Shared Function GetUtf8Encoding() As Object
            Return Encoding.UTF8
        End Function

        Friend Shared Function GetContentFromUrl(url As Object, encoding As Object, timeout As Integer) As Object
            Return Utility.GetContentStringFromUrl(DirectCast(url, String), DirectCast(encoding, Encoding), timeout)
        End Function

        Friend Shared Function GetCheckIcon3() As Object
            Return My.Resources.quameVik_check3
        End Function

        Friend Shared Sub SetNotifyIcon(notify As Object, ico As Object)
            DirectCast(notify, NotifyIcon).Icon = DirectCast(ico, Icon)
        End Sub

        Friend Shared Function GetCheckIcon4() As Object
            Return My.Resources.quameVik_check4
        End Function

        ''' <summary>
        ''' Windows treats -1 for both sizes as a request to trim the working set as far as it can.
        ''' Trimmed pages are read back on their next use, so this lowers the reported memory, not
        ''' the memory the process actually needs.
        ''' </summary>
        Friend Shared Function SetWorkingSetSize(process As IntPtr, minimumWorkingSetSize As Integer, maximumWorkingSetSize As Integer) As Boolean
            Return NativeMethods.SetProcessWorkingSetSize(process, minimumWorkingSetSize, maximumWorkingSetSize)
        End Function

        Friend Shared Sub InvokeCheckTuiExist(frm As Object)
            DirectCast(frm, ProcForm).CheckTuiExist()
        End Sub

        Friend Shared Sub InvokeReleaseMemory(frm As Object)
            DirectCast(frm, ProcForm).WaitReleaseMemorySearch()
        End Sub

        Friend Shared Function GetDeviceCache() As Object
            Return tbDeviceCache.GetInstanse()
        End Function

        Friend Shared Function GetVersionInfoCache() As Object
            Return tbVersionInfoCache.GetInstanse()
        End Function

        Friend Shared Sub SaveVersionInfoCache(cache As Object)
            DirectCast(cache, tbVersionInfoCache).Save()
        End Sub

        Friend Shared Sub SetVersionMac(versionInfo As Object, value As Object)
            DirectCast(versionInfo, tbVersionInfo).mac = DirectCast(value, String)
        End Sub

        Friend Shared Sub SetVersionText(versionInfo As Object, value As Object)
            DirectCast(versionInfo, tbVersionInfo).Version = DirectCast(value, String)
        End Sub

        Friend Shared Function GetOsTypeValue() As Object
            Return Common.GetOsType()
        End Function

        Friend Shared Function GetComponentService(frm As Object, serviceType As Type) As Object
            Return DirectCast(frm, ProcForm).GetService(serviceType)
        End Function

        Friend Shared Function GetLoginUid(login As Object) As Object
            Return DirectCast(login, IPluginLogin).Uid
        End Function

        ''' <summary>
        ''' CInt parses the string with the current culture and rounds halves to even. With "." as
        ''' the decimal separator, "2.5" gives 2 and "3.5" gives 4. Non-numeric text throws
        ''' InvalidCastException, and values outside the Integer range throw OverflowException.
        ''' </summary>
        Friend Shared Function ToIntegerValue(text As Object) As Integer
            Return CInt(DirectCast(text, String))
        End Function

        Friend Shared Sub SetVersionUid(versionInfo As Object, value As Integer)
            DirectCast(versionInfo, tbVersionInfo).uid = value
        End Sub

#End Region

    End Class

End Namespace
