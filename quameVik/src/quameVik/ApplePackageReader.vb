' Keeps an in-memory list of .ipa and .app packages found under the configured folders, merged
' with records from the SoftManageDB store, and reports each stage to listeners through events.
' Load puts a caller tag in the _reloadTarget queue and starts a background thread, which either
' rebuilds the list (database entries first, then files on disk) or, if a load already finished,
' just answers the tag with PackageReloadCompleted. AddPackage, RemovePackage and the folder
' watchers change _Packages and the database directly, with _IsAddPackage raised so that a reader
' thread started meanwhile does not rebuild. _Packages and _PackagesKey (lowercase paths) are kept
' in step, so each path appears once in the list.
Imports System.Text
Imports Welmero.AppUnion

Namespace quameVik
Public Class ApplePackageReader
    Implements Welmero.Components.IApplePackageReader, IDisposable

#Region "Event PackageAdd,PackageRemoved,LoadProgress"

    Public Event PackageAdd(ByVal packages As List(Of Welmero.CoreFoundation.PackageInfo)) Implements Welmero.Components.IApplePackageReader.PackageAdd
    Public Event PackageRemoved(ByVal lstPackages As List(Of Welmero.CoreFoundation.PackageInfo)) Implements Welmero.Components.IApplePackageReader.PackageRemoved
    ''' <summary>
    ''' iCurrentPercent is raised with the 1-based position of the current file and iTotalNum with
    ''' the file count, as seen in _LoadAppDirectoryInList.
    ''' </summary>
    Public Event LoadProgress(ByVal iCurrentPercent As Integer, ByVal iTotalNum As Integer, ByVal tg As String, ByVal act As Welmero.Components.IApplePackageReader.Action, ByVal appname As String) Implements Welmero.Components.IApplePackageReader.LoadProgress
    Public Event PackageReloadCompleted(ByVal packages As List(Of Welmero.CoreFoundation.PackageInfo), ByVal tg As String) Implements Welmero.Components.IApplePackageReader.PackageReloadCompleted
    Public Event PackageLoadSchedule(ByVal tg As String, ByVal sch As Welmero.Components.ApplePackageReaderSchedule) Implements Welmero.Components.IApplePackageReader.PackageLoadSchedule
    Public Event PackageReload(ByVal package As Welmero.CoreFoundation.PackageInfo, ByVal index As Integer, ByVal packagesCount As Integer, ByVal tg As String) Implements Welmero.Components.IApplePackageReader.PackageReload

#End Region

    ''' <summary>
    ''' Chooses the shape _GetData returns: a dictionary split by folder, a copy of the whole list,
    ''' or the list without packages that sit directly in the two iTunes folders.
    ''' </summary>
    Private Enum _dataType
        dict_distribution = 0
        list_all = 1
        list_iTunesExcept = 2
    End Enum

    ''' <summary>
    ''' Set by _InitList when a full rebuild begins; together with _IsLoadCompleted it lets Load
    ''' answer from memory instead of rescanning.
    ''' </summary>
    Private _HadLoad As Boolean
    ''' <summary>
    ''' Set once a full Add pass ends, or when the reader thread fails, so a failed load is not
    ''' retried unless Load is called with isRefresh.
    ''' </summary>
    Private _IsLoadCompleted As Boolean
    ''' <summary>
    ''' Only one reader thread runs at a time; _ActivateThread starts a new one only when this one
    ''' is missing or finished.
    ''' </summary>
    Private _ThreadPackageReloader As Threading.Thread
    Private ReadOnly _sm As Welmero.CoreFoundation.SoftManageDB = Welmero.CoreFoundation.SoftManageDB.GetInstance
    ''' <summary>
    ''' Tags waiting for a PackageReloadCompleted event; Load does not queue a tag that is already
    ''' waiting, and every dequeued tag gets one event.
    ''' </summary>
    Private _reloadTarget As New Queue(Of String)
    ''' <summary>
    ''' True while AddPackage or RemovePackage runs; the reader thread then only reports status
    ''' instead of clearing and rebuilding the list underneath them.
    ''' </summary>
    Private _IsAddPackage As Boolean
    Private _Packages As New List(Of Welmero.CoreFoundation.PackageInfo)
    ''' <summary>
    ''' Lowercase package paths matching _Packages one for one; _AddPackageToList uses it to reject
    ''' a second entry for the same path.
    ''' </summary>
    Private _PackagesKey As New List(Of String)

    ''' <summary>
    ''' Example: the first Load("a", False) queues "a" and starts a full scan; after it completes,
    ''' Load("b", False) queues "b" and _UpdateSoftInStatus dequeues the oldest waiting tag and
    ''' answers it with the current list, with no rescan. isRefresh True always goes to the thread.
    ''' </summary>
    Sub Load(ByVal source As String, ByVal isRefresh As Boolean) Implements Welmero.Components.IApplePackageReader.Load
        If Not Me._reloadTarget.Contains(source) Then
            Me._reloadTarget.Enqueue(source)
        End If

        If Not isRefresh AndAlso Me._HadLoad AndAlso Me._IsLoadCompleted Then
            Me._UpdateSoftInStatus("")
            Exit Sub
        End If

        ' If a reader thread is already running, no new one starts; the queued tag is answered by
        ' that thread's Finally loop.
        Me._ActivateThread()

    End Sub
    ''' <summary>
    ''' The thread is a background thread, so it does not keep the process alive on exit.
    ''' </summary>
    Private Sub _ActivateThread()
        If Me._ThreadPackageReloader Is Nothing OrElse Not Me._ThreadPackageReloader.IsAlive Then
            Me._ThreadPackageReloader = New Threading.Thread(AddressOf Me._DoReaderThread)
        Else
            Exit Sub
        End If
        With Me._ThreadPackageReloader
            .IsBackground = True
            .Start()
        End With
    End Sub
    ''' <summary>
    ''' Takes one tag (or an empty string if the queue is empty), runs either a full rebuild or a
    ''' status report, and in Finally answers every tag still queued, including ones that Load added
    ''' while this thread worked.
    ''' </summary>
    Private Sub _DoReaderThread()
        Dim tg As String = String.Empty
        If Me._reloadTarget.Count > 0 Then
            tg = Me._reloadTarget.Dequeue()
        End If
        Try
            ' While AddPackage or RemovePackage is running, the list is not cleared; the tag is
            ' only answered with the list as it stands.
            If Not Me._IsAddPackage Then
                Me._InitList()
                Me._AddPackage(tg)
            Else
                Me._UpdateSoftInStatus(tg)
            End If

        Catch ex As Exception

            Welmero.CoreFoundation.Common.LogException(ex.ToString)


            ' On failure the tag still gets its completion event and the load is marked completed,
            ' so waiting callers are not left hanging.
            Me._UpdateSoftInStatus(tg)

            If Not Me._IsLoadCompleted Then
                Me._IsLoadCompleted = True
            End If

        Finally
            Do While Me._reloadTarget.Count > 0
                tg = Me._reloadTarget.Dequeue()
                RaiseEvent PackageReloadCompleted(Me.Packages, tg)
            Loop

        End Try
    End Sub
    ''' <summary>
    ''' Empties the shared state before a rebuild: disposes each package from the end of the list,
    ''' then clears both the list and the key list. A Dispose error is logged and the clearing still
    ''' runs.
    ''' </summary>
    Private Sub _InitList()
        Me._HadLoad = True
        If Me._Packages IsNot Nothing Then
            Try
                For i As Integer = Me._Packages.Count - 1 To 0 Step -1
                    Me._Packages(i).Dispose()
                Next
            Catch ex As Exception
                Welmero.CoreFoundation.Common.LogException(ex.ToString)
            End Try

            Me._Packages.Clear()
        Else
            Me._Packages = New List(Of Welmero.CoreFoundation.PackageInfo)
        End If
        Me._PackagesKey.Clear()
    End Sub

    ''' <summary>
    ''' Full rebuild: scans all configured folders, then runs an Add pass on the files found.
    ''' </summary>
    Private Sub _AddPackage(ByVal tg As String)
        Dim appList As List(Of String) = Me._GetFilterAppList()
        Me._ReLoadAppDirectory(appList, tg, Welmero.Components.IApplePackageReader.Action.Add)
    End Sub

    ''' <summary>
    ''' In Add mode, database entries with UserAdd or Normal state are loaded first, then only files
    ''' unknown to the database are read. In AddOrUpdate mode, every database entry is just a
    ''' lookup, so the given paths are read again and their records updated. The LoadIconImage stage
    ''' is signalled when the running count equals calIndex. _LoadPackageInDatabase takes iCount by
    ''' value, so _LoadAppDirectoryInList counts from 0 again.
    ''' </summary>
    Private Function _ReLoadAppDirectory(ByVal appList As List(Of String), ByVal tg As String, ByVal act As Welmero.Components.IApplePackageReader.Action) As List(Of Welmero.CoreFoundation.PackageInfo)
        RaiseEvent PackageLoadSchedule(tg, Welmero.Components.ApplePackageReaderSchedule.Start)

        Dim lstPackages As List(Of Welmero.CoreFoundation.PackageInfo) = New List(Of Welmero.CoreFoundation.PackageInfo)
        Dim iCount As Integer = 0
        Dim calIndex As Integer = 105
        Dim dicPackagesInDatabase As Dictionary(Of String, Welmero.CoreFoundation.PackageInfo) = New Dictionary(Of String, Welmero.CoreFoundation.PackageInfo)

        If act = Welmero.Components.IApplePackageReader.Action.Add Then
            dicPackagesInDatabase = Me._sm.Get_AllSoft_info(Welmero.CoreFoundation.SoftWatchState.UserAdd Or Welmero.CoreFoundation.SoftWatchState.Normal)
            Me._LoadPackageInDatabase(tg, iCount, calIndex, dicPackagesInDatabase, appList)
        ElseIf act = Welmero.Components.IApplePackageReader.Action.AddOrUpdate Then
            dicPackagesInDatabase = Me._sm.Get_AllSoft_info()
        End If

        lstPackages = Me._LoadAppDirectoryInList(iCount, calIndex, tg, act, dicPackagesInDatabase, appList)
        ' Sorting applies to the whole shared list after both passes, not only to the packages
        ' read in this call.
        Me._Packages.Sort(New ApplePackageReaderSort)

        dicPackagesInDatabase.Clear()
        dicPackagesInDatabase = Nothing
        ' appList is the caller's list, so callers such as AddPackage(lstPath) get it back empty.
        appList.Clear()
        appList = Nothing

        ' Add mode answers the tag and returns an empty list; AddOrUpdate mode announces the
        ' packages read from the given paths through PackageAdd.
        If act = Welmero.Components.IApplePackageReader.Action.Add Then
            lstPackages.Clear()
            Me._UpdateSoftInStatus(tg)
            If Not Me._IsLoadCompleted Then
                Me._IsLoadCompleted = True
            End If
        ElseIf act = Welmero.Components.IApplePackageReader.Action.AddOrUpdate Then
            RaiseEvent PackageAdd(lstPackages)
        End If

        Return lstPackages
    End Function

    ''' <summary>
    ''' Each database entry is dropped and later marked Uninstalled when its file is gone, or when
    ''' it was UserAdd and its path is not among the scanned files. The rest go into the shared
    ''' list. Entries whose stored data looks stale are read again from the file, and database
    ''' writes are batched after the loop.
    ''' </summary>
    Private Sub _LoadPackageInDatabase(ByVal tg As String, ByVal iCount As Integer, ByVal calIndex As Integer, ByVal dicPackagesInDatabase As Dictionary(Of String, Welmero.CoreFoundation.PackageInfo), ByVal appList As List(Of String))

        RaiseEvent PackageLoadSchedule(tg, Welmero.Components.ApplePackageReaderSchedule.ReadDataFromDatabase)

        Dim lstAppPathNotExists As List(Of String) = New List(Of String)
        Dim lstPackages As List(Of Welmero.CoreFoundation.PackageInfo) = New List(Of Welmero.CoreFoundation.PackageInfo)

        For Each pi As Welmero.CoreFoundation.PackageInfo In dicPackagesInDatabase.Values
            If (pi.SoftWatchState = Welmero.CoreFoundation.SoftWatchState.UserAdd AndAlso Not appList.Contains(pi.PackagePath)) OrElse Not IO.File.Exists(pi.PackagePath) Then
                lstAppPathNotExists.Add(pi.PackagePath)
                pi.Dispose()
                Continue For
            End If

            If IO.File.Exists(pi.PackagePath) Then

                Dim fInfo As IO.FileInfo = New IO.FileInfo(pi.PackagePath)
                ' Example: a stored FileSize that differs from the file's current length, an empty
                ' Identifier, a missing icon file, or NOVALUE in UrlSchemes or StoreId makes the
                ' package be read again from disk.
                If pi.Identifier.Length = 0 OrElse fInfo.Length <> pi.FileSize OrElse (pi.AppIconUrl.Length > 0 AndAlso Not IO.File.Exists(pi.AppIconUrl)) OrElse pi.UrlSchemes = Welmero.CoreFoundation.SoftManageDB.NOVALUE OrElse pi.StoreId = Welmero.CoreFoundation.SoftManageDB.NOVALUE Then
                    pi = Welmero.Device.PackageInfoReader.GetPackageInfo(pi.PackagePath)

                    pi.SoftWatchState = Welmero.CoreFoundation.SoftWatchState.Normal

                    ' A package read again without an Identifier is not written back to the
                    ' database, but it is still added to the shared list below.
                    If pi.Identifier.Length > 0 Then

                        lstPackages.Add(pi)

                    End If
                End If

                If iCount = calIndex Then
                    RaiseEvent PackageLoadSchedule(tg, Welmero.Components.ApplePackageReaderSchedule.LoadIconImage)
                End If
                If Me._AddPackageToList(pi) Then
                    iCount += 1
                End If

            End If

        Next

        ' Writes happen once after the loop, so each call to the store covers the whole batch.
        If lstPackages.Count > 0 Then
            Me._sm.Update_soft_info(lstPackages)
        End If

        If lstAppPathNotExists.Count > 0 Then
            Me._sm.Update_SoftInfo_Status(Welmero.CoreFoundation.SoftWatchState.Uninstalled, lstAppPathNotExists)
        End If

        lstPackages.Clear()
        lstAppPathNotExists.Clear()

        RaiseEvent PackageLoadSchedule(tg, Welmero.Components.ApplePackageReaderSchedule.Complete)
    End Sub
    ''' <summary>
    ''' iCount is ByRef, so the icon stage check uses the count kept across this loop. In Add mode,
    ''' paths already loaded from the database or removed by the user are first taken out of
    ''' appList, comparing lowercase paths. Example: "C:\Apps\Game.IPA" is dropped when the lookup
    ''' key "c:\apps\game.ipa" is present in the database dictionary.
    ''' </summary>
    Private Function _LoadAppDirectoryInList(ByRef iCount As Integer, ByVal calIndex As Integer, ByVal tg As String, ByVal act As Welmero.Components.IApplePackageReader.Action, ByVal dicPackagesInDatabase As Dictionary(Of String, Welmero.CoreFoundation.PackageInfo), ByVal appList As List(Of String)) As List(Of Welmero.CoreFoundation.PackageInfo)
        RaiseEvent PackageLoadSchedule(tg, Welmero.Components.ApplePackageReaderSchedule.GetAppData)

        Dim pack As Welmero.CoreFoundation.PackageInfo
        Dim packPathGet As String
        Dim lstPackages As List(Of Welmero.CoreFoundation.PackageInfo) = New List(Of Welmero.CoreFoundation.PackageInfo)
        Dim lstPackagesWill2Database As List(Of Welmero.CoreFoundation.PackageInfo) = New List(Of Welmero.CoreFoundation.PackageInfo)
        Dim lstPacakgesUpdate As List(Of Welmero.CoreFoundation.PackageInfo) = New List(Of Welmero.CoreFoundation.PackageInfo)
        Dim lstUserRemoveSoftPaths As List(Of String)

        If act = Welmero.Components.IApplePackageReader.Action.Add Then

            lstUserRemoveSoftPaths = Me._sm.Get_UserRemoveSoft_FilePaths.ConvertAll(Function(p) p.ToLower)
            If dicPackagesInDatabase.Count > 0 OrElse lstUserRemoveSoftPaths.Count > 0 Then

                Dim lstPackagePath2Remove As List(Of String) = New List(Of String)
                Dim packagePath As String = String.Empty
                For Each packPath As String In appList

                    packagePath = packPath.ToLower

                    If dicPackagesInDatabase.ContainsKey(packagePath) OrElse lstUserRemoveSoftPaths.Contains(packagePath) Then
                        lstPackagePath2Remove.Add(packPath)
                    End If
                Next

                ' Removal runs after the For Each loop because a List cannot be changed while it
                ' is being enumerated.
                For Each pp As String In lstPackagePath2Remove
                    appList.Remove(pp)
                Next

                lstPackagePath2Remove.Clear()
                lstPackagePath2Remove = Nothing

            End If

        End If
        Dim i As Integer = 0

        ' Progress is raised for every path, but only names ending in .ipa or .app, in any case,
        ' are read. An exception on one file is logged and the loop goes on to the next.
        For Each appPath As String In appList

            Try
                If iCount = calIndex Then
                    RaiseEvent PackageLoadSchedule(tg, Welmero.Components.ApplePackageReaderSchedule.LoadIconImage)
                End If

                packPathGet = appPath

                i += 1
                RaiseEvent LoadProgress(i, appList.Count, tg, act, appPath)

                If packPathGet.ToLower.EndsWith(".ipa") OrElse packPathGet.ToLower.EndsWith(".app") Then

                    pack = Me._GetPackageFromList(dicPackagesInDatabase, packPathGet, lstPackagesWill2Database, lstPacakgesUpdate, act)
                    RaiseEvent PackageReload(pack, i, appList.Count, tg)
                    ' The package goes into the shared list only if its path is new there, yet
                    ' PackageReload is raised and the returned list gets it either way.
                    If Me._AddPackageToList(pack) Then
                        iCount += 1
                    End If
                    lstPackages.Add(pack)

                End If

            Catch ex As Exception
                Welmero.CoreFoundation.Common.LogException(ex.ToString)
            End Try

        Next
        ' New records are inserted and re-read ones updated in one batch after all files are read.
        Me._AddOrUpdate2Database(lstPackagesWill2Database, lstPacakgesUpdate, act)
        RaiseEvent PackageLoadSchedule(tg, Welmero.Components.ApplePackageReaderSchedule.ReLoadImageIcon)
        Return lstPackages
    End Function
    ''' <summary>
    ''' Lists .ipa and .app files recursively under each configured folder that exists. An error in
    ''' one folder is swallowed, so only that folder's files are missing from the result.
    ''' </summary>
    Private Function _GetFilterAppList() As List(Of String)
        Dim list As List(Of String) = New List(Of String)
        Dim appDirs As List(Of String) = Me._GetAppDirectories
        For Each appDir As String In appDirs
            Try
                If IO.Directory.Exists(appDir) Then
                    list.AddRange(My.Computer.FileSystem.GetFiles(appDir, FileIO.SearchOption.SearchAllSubDirectories, "*.ipa", "*.app"))
                End If
            Catch
            End Try
        Next
        appDirs.Clear()
        appDirs = Nothing
        Return list
    End Function
    ''' <summary>
    ''' A path unknown to the database is read from the file, given UserAdd (Add) or Normal
    ''' (AddOrUpdate) state, and queued for insert. A known path is read again and queued for update
    ''' in AddOrUpdate mode; in Add mode the stored record is reused and its state is set in memory
    ''' only. Lookups use the lowercase path.
    ''' </summary>
    Private Function _GetPackageFromList(ByVal dicPackagesInDatabase As Dictionary(Of String, Welmero.CoreFoundation.PackageInfo), ByVal packPathGet As String, ByVal lstPackagesWill2Database As List(Of Welmero.CoreFoundation.PackageInfo), ByVal lstPacakgesUpdate As List(Of Welmero.CoreFoundation.PackageInfo), ByVal act As Welmero.Components.IApplePackageReader.Action) As Welmero.CoreFoundation.PackageInfo

        Dim pack As Welmero.CoreFoundation.PackageInfo = Nothing

        If dicPackagesInDatabase.ContainsKey(packPathGet.ToLower) Then

            pack = dicPackagesInDatabase(packPathGet.ToLower)

        End If

        If pack Is Nothing Then

            pack = Welmero.Device.PackageInfoReader.GetPackageInfo(packPathGet, True)

            If act = Welmero.Components.IApplePackageReader.Action.Add Then
                pack.SoftWatchState = Welmero.CoreFoundation.SoftWatchState.UserAdd
            ElseIf act = Welmero.Components.IApplePackageReader.Action.AddOrUpdate Then
                pack.SoftWatchState = Welmero.CoreFoundation.SoftWatchState.Normal
            End If

            lstPackagesWill2Database.Add(pack)

        Else

            If act = Welmero.Components.IApplePackageReader.Action.AddOrUpdate Then

                pack = Welmero.Device.PackageInfoReader.GetPackageInfo(packPathGet, True)

                pack.SoftWatchState = Welmero.CoreFoundation.SoftWatchState.Normal
                lstPacakgesUpdate.Add(pack)

            ElseIf act = Welmero.Components.IApplePackageReader.Action.Add Then
                pack.SoftWatchState = Welmero.CoreFoundation.SoftWatchState.UserAdd
            End If

        End If

        ' The sort key is built from Name only when Name is non-empty and no key is stored yet, so
        ' stored keys are kept.
        If pack.Name.Length > 0 AndAlso pack.PinyinSort.Length = 0 Then

            pack.PinyinSort = Welmero.CoreFoundation.PinYinClass.MakePinYin(pack.Name, Welmero.CoreFoundation.PinYinOptions.RetIniFirstWordString)

        End If

        Return pack
    End Function
    ''' <summary>
    ''' Errors are logged and not rethrown, so the packages stay in the in-memory list even if the
    ''' store rejects them. The passed lists are cleared, which empties the caller's lists.
    ''' </summary>
    Private Sub _AddOrUpdate2Database(ByVal lstPackagesWill2Database As List(Of Welmero.CoreFoundation.PackageInfo), ByVal lstPacakgesUpdate As List(Of Welmero.CoreFoundation.PackageInfo), ByVal act As Welmero.Components.IApplePackageReader.Action)
        Try
            If lstPackagesWill2Database.Count > 0 Then
                Me._sm.Insert_soft_info(lstPackagesWill2Database)
                lstPackagesWill2Database.Clear()
            End If
            lstPackagesWill2Database = Nothing

            If lstPacakgesUpdate.Count > 0 Then
                _sm.Update_soft_info(lstPacakgesUpdate)
                lstPacakgesUpdate.Clear()

            End If
            lstPacakgesUpdate = Nothing
        Catch ex As Exception
            Welmero.CoreFoundation.Common.LogException(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps a single path in a list for the list overload.
    ''' </summary>
    Sub AddPackage(ByVal strPath As String) Implements Welmero.Components.IApplePackageReader.AddPackage
        Dim lstPath As List(Of String)

        lstPath = New List(Of String)
        lstPath.Add(strPath)

        Me.AddPackage(lstPath)
    End Sub

    ''' <summary>
    ''' Runs an AddOrUpdate pass on the given paths on the caller's thread. _IsAddPackage stops a
    ''' reader thread started meanwhile from rebuilding the list. On an exception, PackageAdd is
    ''' raised with an empty list so listeners still get an answer. The catch takes every exception,
    ''' so the flag is always reset.
    ''' </summary>
    Sub AddPackage(ByVal lstPath As List(Of String)) Implements Welmero.Components.IApplePackageReader.AddPackage
        Dim lp As New List(Of Welmero.CoreFoundation.PackageInfo)

        Me._IsAddPackage = True
        Try
            Me._ReLoadAppDirectory(lstPath, "", Welmero.Components.IApplePackageReader.Action.AddOrUpdate)
        Catch ex As Exception
            RaiseEvent PackageAdd(lp)
        End Try

        Me._IsAddPackage = False

        lp.Clear()
        lp = Nothing
    End Sub
    ''' <summary>
    ''' Wraps one package in a list. The result is the list overload's Boolean, returned as Object.
    ''' </summary>
    Function RemovePackage(ByVal packInfo As Welmero.CoreFoundation.PackageInfo, ByVal act As Welmero.Components.IApplePackageReader.Action) As Object Implements Welmero.Components.IApplePackageReader.RemovePackage
        Dim lstPackageInfo As List(Of Welmero.CoreFoundation.PackageInfo) = New List(Of Welmero.CoreFoundation.PackageInfo)
        lstPackageInfo.Add(packInfo)
        Dim bResult = Me.RemovePackage(lstPackageInfo, act)
        lstPackageInfo.Clear()
        lstPackageInfo = Nothing
        Return bResult
    End Function

    ''' <summary>
    ''' For each package, the path key is dropped, the file is deleted if asked, and the package is
    ''' disposed and removed when IndexOf finds it in the list. The database state is UserRemove for
    ''' Remove and Uninstalled otherwise. The result is True if at least one package left the list,
    ''' and PackageRemoved is raised with the input list either way.
    ''' </summary>
    Public Function RemovePackage(ByVal lstPackages As List(Of Welmero.CoreFoundation.PackageInfo), ByVal act As Welmero.Components.IApplePackageReader.Action) As Boolean Implements Welmero.Components.IApplePackageReader.RemovePackage
        Dim boolReturnValue As Boolean = False
        Dim lstRemovePath As New List(Of String)
        Me._IsAddPackage = True

        Try
            Dim index As Integer

            Dim removePackPath As String

            Dim tg As Welmero.CoreFoundation.SoftWatchState
            For Each pack As Welmero.CoreFoundation.PackageInfo In lstPackages

                lstRemovePath.Add(pack.PackagePath)


                removePackPath = pack.PackagePath.ToLower


                ' The key is dropped even when the package is not found in the list, so a later
                ' add of the same path is accepted.
                Me._PackagesKey.Remove(removePackPath)

                ' A failed delete is logged and the package is still removed from the list and the
                ' database state.
                Try
                    If act = Welmero.Components.IApplePackageReader.Action.RemoveAndDeleteFile AndAlso IO.File.Exists(pack.PackagePath) Then
                        IO.File.Delete(pack.PackagePath)
                    End If
                Catch ex As Exception
                    Welmero.CoreFoundation.Common.LogException("RemovePackage，删除文件时出现异常：" & ex.ToString)
                End Try

                index = Me._Packages.IndexOf(pack)

                If index >= 0 Then
                    Me._Packages(index).Dispose()
                    Me._Packages.RemoveAt(index)

                    boolReturnValue = True
                End If

            Next

            If lstRemovePath.Count > 0 Then
                ' Any action other than Remove, including RemoveAndDeleteFile, stores Uninstalled.
                tg = Welmero.CoreFoundation.SoftWatchState.Uninstalled
                If act = Welmero.Components.IApplePackageReader.Action.Remove Then
                    tg = Welmero.CoreFoundation.SoftWatchState.UserRemove
                ElseIf act = Welmero.Components.IApplePackageReader.Action.RemoveAndDeleteFile Then
                    tg = Welmero.CoreFoundation.SoftWatchState.Uninstalled
                End If
                Me._sm.Update_SoftInfo_Status(tg, lstRemovePath)
            End If

            RaiseEvent PackageRemoved(lstPackages)

        Catch ex As Exception
            Welmero.CoreFoundation.Common.LogException("RemovePackage，其他异常：" & ex.ToString)
        End Try
        Me._IsAddPackage = False
        Return boolReturnValue
    End Function
    ''' <summary>
    ''' Returns a new list holding the shared package objects. Changing the list does not touch
    ''' _Packages, but changing a package does.
    ''' </summary>
    Public ReadOnly Property Packages(Optional ByVal isiTunesExcept As Boolean = False) As List(Of Welmero.CoreFoundation.PackageInfo) Implements Welmero.Components.IApplePackageReader.Packages
        Get
            Dim datatype As _dataType

            If isiTunesExcept Then
                datatype = _dataType.list_iTunesExcept
            Else
                datatype = _dataType.list_all
            End If
            Return CType(Me._GetData(datatype), List(Of Welmero.CoreFoundation.PackageInfo))
        End Get
    End Property
    ''' <summary>
    ''' Holds the last OldPackages result; it is returned again until a caller passes isReload True.
    ''' </summary>
    Private _OldPackagesCache As List(Of Welmero.CoreFoundation.PackageInfo)
    ''' <summary>
    ''' Finds, for each Identifier, the packages that are not the highest version and sets
    ''' LocalHighestVersion on them. Example: for A, B, C with one Identifier where CompareVer(A,B)
    ''' &lt; 0 and CompareVer(B,C) &gt; 0, A goes to the result and B is kept, then C goes to the
    ''' result; A and C get B's version. Equal versions are added to neither side.
    ''' </summary>
    Public ReadOnly Property OldPackages(ByVal isReload As Boolean) As List(Of Welmero.CoreFoundation.PackageInfo) Implements Welmero.Components.IApplePackageReader.OldPackages
        Get
            If Not isReload AndAlso Me._OldPackagesCache IsNot Nothing Then
                Return Me._OldPackagesCache
            End If
            Dim result As New List(Of Welmero.CoreFoundation.PackageInfo)
            Dim list As List(Of Welmero.CoreFoundation.PackageInfo) = CType(Me._GetData(_dataType.list_all), List(Of Welmero.CoreFoundation.PackageInfo))
            Dim dic As New Dictionary(Of String, Welmero.CoreFoundation.PackageInfo)
            For Each pi As Welmero.CoreFoundation.PackageInfo In list
                If Not dic.ContainsKey(pi.Identifier) Then
                    dic.Add(pi.Identifier, pi)
                Else
                    Dim piKept As Welmero.CoreFoundation.PackageInfo = dic.Item(pi.Identifier)
                    Dim iComp As Integer = Welmero.CoreFoundation.Common.CompareVer(piKept.Version, pi.Version, 4)
                    If iComp < 0 Then
                        result.Add(piKept)
                        dic.Item(pi.Identifier) = pi
                    ElseIf iComp > 0 Then
                        result.Add(pi)
                    End If
                End If
            Next
            For Each pi As Welmero.CoreFoundation.PackageInfo In result
                If dic.ContainsKey(pi.Identifier) Then
                    pi.LocalHighestVersion = dic.Item(pi.Identifier).Version
                End If
            Next
            Me._OldPackagesCache = result
            Return Me._OldPackagesCache
        End Get
    End Property

    ''' <summary>
    ''' Splits the packages into directly-in-iTunes-folder and others, keyed by the names of
    ''' PackageSource.iTunes and PackageSource.Others.
    ''' </summary>
    Public ReadOnly Property DictPackages() As Dictionary(Of String, List(Of Welmero.CoreFoundation.PackageInfo))
        Get
            Return CType(Me._GetData(_dataType.dict_distribution), Dictionary(Of String, List(Of Welmero.CoreFoundation.PackageInfo)))
        End Get
    End Property
    Public ReadOnly Property HadLoad() As Boolean Implements Welmero.Components.IApplePackageReader.HadLoad
        Get
            Return Me._HadLoad
        End Get
    End Property

    Public ReadOnly Property IsLoadCompleted() As Boolean Implements Welmero.Components.IApplePackageReader.IsLoadCompleted
        Get
            Return Me._IsLoadCompleted
        End Get
    End Property

    ''' <summary>
    ''' Creates file watchers on each configured folder that exists: a rename calls AddPackage with
    ''' the new path, and a delete calls RemovePackage with Remove. A folder that fails is skipped
    ''' silently.
    ''' </summary>
    Public Sub CheckWatchFolderUpdate() Implements Welmero.Components.IApplePackageReader.CheckWatchFolderUpdate
        Dim appDirs As List(Of String) = Me._GetAppDirectories
        Dim watcher1, watcher2 As IO.FileSystemWatcher

        For Each appDir As String In appDirs
            Try

                If Not IO.Directory.Exists(appDir) Then
                    Continue For
                End If

                watcher1 = New IO.FileSystemWatcher(appDir)
                watcher1.Filter = "*.*"
                watcher1.EnableRaisingEvents = True

                ' Compared without regard to case: watcher1 reacts to renames only in folders
                ' other than the download folder, while deletes are always handled.
                If String.Compare(appDir, Welmero.CoreFoundation.IniSettingCommon.GetDownloadSoftFolder.ToLower, True) <> 0 Then
                    RemoveHandler watcher1.Renamed, AddressOf Me._WatachFolderFileRenamed
                    AddHandler watcher1.Renamed, AddressOf Me._WatachFolderFileRenamed
                End If

                RemoveHandler watcher1.Deleted, AddressOf Me._WatchFolderFileDeleted
                AddHandler watcher1.Deleted, AddressOf Me._WatchFolderFileDeleted

                watcher2 = New IO.FileSystemWatcher(appDir)
                watcher2.Filter = "*.(app)|(ipa)$"
                watcher2.EnableRaisingEvents = True

                RemoveHandler watcher2.Renamed, AddressOf Me._WatachFolderFileRenamed
                AddHandler watcher2.Renamed, AddressOf Me._WatachFolderFileRenamed
                RemoveHandler watcher2.Deleted, AddressOf Me._WatchFolderFileDeleted
                AddHandler watcher2.Deleted, AddressOf Me._WatchFolderFileDeleted

            Catch ex As Exception
            End Try


        Next
        appDirs.Clear()
        appDirs = Nothing
    End Sub
    ''' <summary>
    ''' Runs on the watcher's thread and waits two seconds before reading the renamed file, then
    ''' adds it as an AddOrUpdate pass.
    ''' </summary>
    Private Sub _WatachFolderFileRenamed(ByVal sender As Object, ByVal e As IO.RenamedEventArgs)


        Welmero.CoreFoundation.Utility.WaitSeconds(2)

        Me.AddPackage(e.FullPath)
    End Sub
    ''' <summary>
    ''' The package is read from the deleted path; when the reader returns an object, its path is
    ''' set to the event path and it is removed with the Remove action, which stores UserRemove.
    ''' </summary>
    Private Sub _WatchFolderFileDeleted(ByVal sender As Object, ByVal e As IO.FileSystemEventArgs)
        Dim pi As Welmero.CoreFoundation.PackageInfo = Welmero.Device.PackageInfoReader.GetPackageInfo(e.FullPath)

        If pi IsNot Nothing Then
            pi.PackagePath = e.FullPath

            RemovePackage(pi, Welmero.Components.IApplePackageReader.Action.Remove)

            pi = Nothing
        End If

    End Sub
    Private Function _GetAppDirectories() As List(Of String)
        Dim result As List(Of String) = New List(Of String)
        Dim iTunesFolder, firefoxApp, otherApp As String

        ' A folder named twice is kept once; the iTunes folder is kept only if it exists, the
        ' download folder always, the other folder only when set. Callers check that each folder
        ' exists.
        iTunesFolder = IniSetting.GetiTunesFolder
        If iTunesFolder.Length > 0 AndAlso IO.Directory.Exists(iTunesFolder) Then
            result.Add(iTunesFolder)
        End If
        firefoxApp = Welmero.CoreFoundation.IniSettingCommon.GetDownloadSoftFolder
        If Not result.Contains(firefoxApp) Then result.Add(firefoxApp)

        otherApp = IniSetting.GetOtherFolder
        If otherApp.Length > 0 AndAlso Not result.Contains(otherApp) Then result.Add(otherApp)

        Return result

    End Function

    ''' <summary>
    ''' list_all copies _Packages in order. The other two compare each package's lowercase
    ''' directory, trailing backslash trimmed, with the iTunes folder setting and
    ''' Folder.iTunesMobileApplications, and walk the list from the end, so their results come in
    ''' reverse order. Example: for the folder setting "C:\Music\Mobile Applications\", a file in
    ''' "...\Mobile Applications\old" has a different directory and counts as other. An unknown type
    ''' returns a plain Object.
    ''' </summary>
    Private Function _GetData(ByVal dataType As _dataType) As Object
        Dim tg As List(Of Welmero.CoreFoundation.PackageInfo)

        Dim i As Integer
        Dim iTunesMobileApplications, iTunesMobileApplicationsSubPath As String
        Dim infosi As List(Of Welmero.CoreFoundation.PackageInfo)
        Dim subPathExceptiTunesPath As StringBuilder
        Dim e As Integer
        Dim dictResult As Dictionary(Of String, List(Of Welmero.CoreFoundation.PackageInfo))
        Dim iTunesMobileApplicationsSubPathPre As String
        Dim iTunesMobileApplicationsSubPathCmp As String
        Dim list_iTunesCurrentDirectory As List(Of Welmero.CoreFoundation.PackageInfo), list_iTunesSubDirectory As List(Of Welmero.CoreFoundation.PackageInfo)
        Dim sbiTunesCurDirectory As StringBuilder

        Select Case dataType
            Case _dataType.list_all
                infosi = New List(Of Welmero.CoreFoundation.PackageInfo)
                For i = 0 To Me._Packages.Count - 1
                    infosi.Add(Me._Packages(i))
                Next
                Return infosi

            Case _dataType.list_iTunesExcept
                iTunesMobileApplicationsSubPathCmp = IniSetting.GetiTunesFolder.ToLower.TrimEnd("\"c)
                iTunesMobileApplications = Welmero.CoreFoundation.Folder.iTunesMobileApplications.ToLower.TrimEnd("\"c)

                tg = New List(Of Welmero.CoreFoundation.PackageInfo)
                subPathExceptiTunesPath = New StringBuilder
                For e = Me._Packages.Count - 1 To 0 Step -1
                    subPathExceptiTunesPath.Append(IO.Path.GetDirectoryName(Me._Packages(e).PackagePath).ToLower.TrimEnd("\"c))

                    If Not (subPathExceptiTunesPath.ToString = iTunesMobileApplications OrElse subPathExceptiTunesPath.ToString = iTunesMobileApplicationsSubPathCmp) Then

                        tg.Add(Me._Packages(e))

                    End If

                    ' The StringBuilder is emptied each time so the next directory does not append
                    ' to the previous one.
                    subPathExceptiTunesPath.Remove(0, subPathExceptiTunesPath.Length)
                Next
                Return tg
            Case _dataType.dict_distribution


                dictResult = New Dictionary(Of String, List(Of Welmero.CoreFoundation.PackageInfo))
                list_iTunesCurrentDirectory = New List(Of Welmero.CoreFoundation.PackageInfo)
                list_iTunesSubDirectory = New List(Of Welmero.CoreFoundation.PackageInfo)
                sbiTunesCurDirectory = New StringBuilder

                iTunesMobileApplicationsSubPath = IniSetting.GetiTunesFolder.ToLower
                iTunesMobileApplicationsSubPathCmp = iTunesMobileApplicationsSubPath.TrimEnd("\"c)
                iTunesMobileApplicationsSubPathPre = Welmero.CoreFoundation.Folder.iTunesMobileApplications.ToLower.TrimEnd("\"c)

                For i = Me._Packages.Count - 1 To 0 Step -1

                    sbiTunesCurDirectory.Append(IO.Path.GetDirectoryName(Me._Packages(i).PackagePath).ToLower.TrimEnd("\"c))

                    If sbiTunesCurDirectory.ToString = iTunesMobileApplicationsSubPathPre OrElse sbiTunesCurDirectory.ToString = iTunesMobileApplicationsSubPathCmp Then
                        list_iTunesCurrentDirectory.Add(Me._Packages(i))
                    Else
                        list_iTunesSubDirectory.Add(Me._Packages(i))
                    End If

                    sbiTunesCurDirectory.Remove(0, sbiTunesCurDirectory.Length)
                Next

                dictResult.Add(PackageSource.iTunes.ToString, list_iTunesCurrentDirectory)
                dictResult.Add(PackageSource.Others.ToString, list_iTunesSubDirectory)

                Return dictResult
            Case Else
                Return New Object
        End Select
    End Function
    ''' <summary>
    ''' Adds the package when its lowercase path is not yet in _PackagesKey, and records the key at
    ''' the same time. It returns True only when the package was added, which callers use to count.
    ''' An exception, such as one raised by a package without a path, is logged and gives False.
    ''' </summary>
    Private Function _AddPackageToList(ByRef pack As Welmero.CoreFoundation.PackageInfo) As Boolean
        Dim boolReturnValue As Boolean = False
        Try
            Dim k As String = pack.PackagePath.ToLower
            Dim tg As Integer = 1 '只有1才执行

            If tg = 1 AndAlso Me._PackagesKey.Contains(k) Then
                tg = 2 '只有2才不执行
            End If
            If tg <> 2 Then
                If tg = 1 Then
                    Me._PackagesKey.Add(k)
                End If
                Me._Packages.Add(pack)
                boolReturnValue = True
            End If

        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log(ex.ToString)
        End Try

        Return boolReturnValue

    End Function
    ''' <summary>
    ''' With a tag, answers that tag. With an empty tag, dequeues the oldest waiting tag and answers
    ''' it. With an empty tag and an empty queue, it does nothing.
    ''' </summary>
    Private Sub _UpdateSoftInStatus(ByVal tg As String)
        If Not Me._reloadTarget.Count > 0 Then
            If tg.Length = 0 Then
                Exit Sub
            End If
        End If

        If tg.Length = 0 Then
            tg = Me._reloadTarget.Dequeue()
        End If
        RaiseEvent PackageReloadCompleted(Me.Packages, tg)

    End Sub
    ''' <summary>
    ''' Apple ID last passed to LoginWithAppleid, stored as empty instead of Nothing.
    ''' </summary>
    Private _LoginAppleId As String = String.Empty

    ''' <summary>
    ''' A folder adds every .ipa under it, searching subfolders; a single file is added only if it
    ''' ends in .ipa. Other paths are ignored. The work runs synchronously on the caller's thread.
    ''' </summary>
    Public Sub CollectLocalSoft(ByVal path As String) Implements Welmero.Components.IApplePackageReader.CollectLocalSoft
        If IO.Directory.Exists(path) Then
            Dim lstPath As New List(Of String)(IO.Directory.GetFiles(path, "*.ipa", IO.SearchOption.AllDirectories))
            If lstPath.Count > 0 Then
                Me.AddPackage(lstPath)
            End If
        ElseIf IO.File.Exists(path) AndAlso path.ToLower.EndsWith(".ipa") Then
            Me.AddPackage(path)
        End If
    End Sub

    ''' <summary>
    ''' Packages(False) returns the shared objects, so the ID is set on the packages held in
    ''' _Packages.
    ''' </summary>
    Public Sub LoginWithAppleid(ByVal appleId As String) Implements Welmero.Components.IApplePackageReader.LoginWithAppleid
        Me._LoginAppleId = If(appleId, String.Empty)
        For Each pi As Welmero.CoreFoundation.PackageInfo In Me.Packages(False)
            pi.LoginAppleId = Me._LoginAppleId
        Next
    End Sub

    ''' <summary>
    ''' Aborts the reader thread if it has not stopped; any exception from this is swallowed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Me._ThreadPackageReloader IsNot Nothing Then
                If Me._ThreadPackageReloader.ThreadState <> Threading.ThreadState.Stopped Then
                    Me._ThreadPackageReloader.Abort()
                End If
            End If


        Catch ex As Exception

        End Try
        GC.SuppressFinalize(Me)
    End Sub


End Class
End Namespace
