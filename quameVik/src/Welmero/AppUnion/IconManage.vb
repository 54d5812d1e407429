' A form that shows a device's home-screen icon layout in an icon control. It saves the layout to
' plist files and reloads it, uninstalls an app after the user confirms, reloads the layout from
' the device, and saves it back. It can also rearrange the icons by category. For that, a dialog
' collects options, and a background worker gives each user app a genre from a cache file, from
' the device and genre database, or from one server request. The icon control is then laid out
' with those options. InitControls reads phoneDevice and categorydir, so both must be set first;
' the worker and UpdateGenreFromServer share categorydir as the genre cache.
Option Infer On

Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components

Namespace Welmero.AppUnion
Public Class IconManage
    Inherits Welmero.Components.tbBaseGuiForm
    Private iphone As IApplication
    Private phoneDevice As iPhoneDevice

    Private backupdir As String
    Private categorydir As String

    Private MainIcons As tbIconControl
    Private iconSortForm As IconSort

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        lblLoadCategory.Text = String.Empty

        MainIcons = New tbIconControl()
        pnlCenter.Controls.Add(MainIcons)
        MainIcons.BringToFront()

        ' The control fills the full form width and the gap between the top and bottom panels.
        MainIcons.Size = New Size(Me.Width, pnlBottom.Top - pnlTop.Bottom)

        ' The Size-to-Point conversion maps Width to X and Height to Y. Because the control is
        ' exactly as wide as the form, X works out to 0; a form 800 wide gives (800 - 800) \ 2 =
        ' 0.
        MainIcons.Location = CType(New Size((Me.Width - MainIcons.Width) \ 2, pnlTop.Bottom), Point)
        MainIcons.Anchor = AnchorStyles.None

        AddHandler MainIcons.UninstallClick, AddressOf MainIcons_UninstallClick

        ' String concatenation, not Combine, joins BackupFolder and the serial number. Only the
        ' cnsCache part is added with a path separator.
        backupdir = IO.Path.Combine(Welmero.CoreFoundation.Folder.BackupFolder & phoneDevice.SerialNumber, cnsCache)
        Welmero.CoreFoundation.Folder.CheckFolder(backupdir)

        Welmero.CoreFoundation.Folder.CheckFolder(categorydir)

        MainIcons.Load(phoneDevice, True)
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        btnBackup.Text = Language.GetString(idBackup)
        btnRestore.Text = Language.GetString(idRestore)
        btnCategory.Text = Language.GetString(idCategory)
        btnReload.Text = Language.GetString(cnsLoadCategory)
        btnSync.Text = Language.GetString(cnsReload)
        MainIcons.IconManager.TextFolder = idFolder
        ' DirectCast throws InvalidCastException if IconManager is not an iPhoneIcon.
        DirectCast(MainIcons.IconManager, iPhoneIcon).TextTool = cnsDragIntoBlackList
    End Sub

    Private Sub MainIcons_UninstallClick(ByVal sender As Object, ByVal e As quameVik.UninstallEventArgs)
        Dim s = String.Format(Language.GetString(idUninstallConfirm), e.DisplayName)
        ' Button2 makes Cancel the default, so pressing Enter does not uninstall.
        Dim dr = quameVik.tbMessageBox.Show(Me, s, Language.GetString(idTip), MessageBoxButtons.OKCancel, _
                                   MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2)

        If dr = DialogResult.OK Then
            Dim errMsg As String = String.Empty
            ' e.Cancel becomes True only when the device call reports failure. If the user cancels
            ' the message box, e.Cancel is left as the sender set it.
            e.Cancel = Not phoneDevice.UninstallApplication(e.Identifier, errMsg)
        End If
    End Sub

    Private Sub btnBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Dim d As New SaveFileDialog
        d.InitialDirectory = backupdir
        d.DefaultExt = ".plist"
        d.Filter = "Plist File(*.plist)|*.plist"

        ' The time uses hyphens instead of colons because colons are not allowed in Windows file
        ' names.
        d.FileName = String.Format("IconLayout-{0}-{1}.plist", Now.ToString("yyyy-MM-dd HH-mm"), phoneDevice.DeviceName)

        ' The OK branch is empty on purpose. Any other result returns, so the plist is written
        ' only after a confirmed choice.
        If d.ShowDialog = DialogResult.OK Then

        Else
            Return
        End If

        MainIcons.SaveToPlist(d.FileName)
    End Sub

    Private Sub btnRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim d As New OpenFileDialog
        d.InitialDirectory = backupdir
        d.Filter = "Plist File(*.plist)|*.plist"

        If d.ShowDialog() = DialogResult.OK Then

        Else
            Return
        End If

        MainIcons.LoadFromPlist(d.FileName)


    End Sub

    Private Sub btnReload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReload.Click
        lblLoadCategory.Text = String.Empty
        ' The button stays disabled while the synchronous Load runs on the UI thread.
        btnReload.Enabled = False
        MainIcons.Load(phoneDevice, True)
        btnReload.Enabled = True
    End Sub

    Private Sub btnSync_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSync.Click
        btnSync.Enabled = False

        Dim node = iphone.MainTreeView.Nodes(phoneDevice.Identifier)

        node.InSync = True
        ' DoEvents lets the tree node repaint its syncing state before the blocking Save starts.
        Application.DoEvents()

        MainIcons.Save()

        lblLoadCategory.Text = Language.GetString(idSynchronizingIcons)
        ' Waits about one second so the status text stays readable before the button and node are
        ' restored.
        Utility.WaitSeconds(1)

        btnSync.Enabled = True

        node.InSync = False

    End Sub

    Private Sub btnCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCategory.Click
        If iconSortForm Is Nothing Then
            ' The dialog is created once and reused, so its chosen options carry over between
            ' openings. The version flag is fixed when it is first created.
            iconSortForm = New IconSort(iphone, (phoneDevice.VersionNumber < 500))
        End If

        If iconSortForm.ShowDialog(iphone) = DialogResult.OK Then

        Else : Return
        End If

        ' The controls stay disabled until bgwLoadCategory_RunWorkerCompleted re-enables them.
        UpdateControlStat(False)

        bgwLoadCategory.RunWorkerAsync(iconSortForm.IntelligentPara)
    End Sub

    ''' <summary>
    ''' True enables the top panel, Sync and the icon control, and clears the status label; False
    ''' only disables them.
    ''' </summary>
    Private Sub UpdateControlStat(ByVal e As Boolean)
        pnlTop.Enabled = e
        btnSync.Enabled = e
        MainIcons.Enabled = e
        If e Then
            lblLoadCategory.Text = String.Empty
        End If
    End Sub

    Private Sub UpdateLoadCategoryStatus(ByVal e As String)
        If InvokeRequired() Then
            ' Invoke is synchronous, so the worker waits for each label update to finish on the UI
            ' thread.
            Me.Invoke(New UpdateStatusHandler(AddressOf UpdateLoadCategoryStatus), e)
        Else
            lblLoadCategory.Text = e
            Application.DoEvents()
        End If
    End Sub

    Private Delegate Sub UpdateStatusHandler(ByVal text As [String])

    ''' <summary>
    ''' Genres are resolved in this order: the genre the package already has, then the cached text
    ''' file, then fresh device info plus a database lookup by GenreId. Apps still without a genre
    ''' are passed to one server call.
    ''' </summary>
    Private Sub bgwLoadCategory_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLoadCategory.DoWork
        Try
            Dim i = 0

            Dim dic = phoneDevice.InstalledApplications(ApplicationType.User, False)

            Dim appsWithoutGenre As Dictionary(Of String, FileSharingPackageInfo) = Nothing

            For Each pkg As FileSharingPackageInfo In dic.Values
                i += 1
                ' The counter feeds an "i of count" progress message, for example 3 of 40.
                UpdateLoadCategoryStatus(String.Format(Language.GetString(idLoadingPackageInfo), i, dic.Count))


                If String.IsNullOrEmpty(pkg.Genre) Then

                    ' One cache file per app, named after its identifier with characters illegal
                    ' in Windows names replaced.
                    Dim catefile = IO.Path.Combine(categorydir, Utility.ReplaceWinIllegalName(String.Format("{0}.txt", pkg.Identifier)))

                    If IO.File.Exists(catefile) Then
                        Using rea As New IO.StreamReader(catefile, System.Text.Encoding.UTF8)
                            pkg.Genre = rea.ReadToEnd
                        End Using

                    Else
                        phoneDevice.UpdateFileSharingPackageInfo(pkg, True) '更新所有软件信息啊！

                        If String.IsNullOrEmpty(pkg.GenreId) = False Then
                            pkg.Genre = SoftManageDB.GetInstance.Get_GenreText_by_GenreId(pkg.GenreId, Language.CurrentLanguage)
                        End If

                        ' Only a non-blank genre is cached, so a failed lookup is retried on the
                        ' next run.
                        If pkg.Genre.Trim.Length > 0 Then
                            Using wri As New IO.StreamWriter(catefile, False, System.Text.Encoding.UTF8)
                                wri.Write(pkg.Genre)
                            End Using

                        End If
                    End If


                    ' A genre of only whitespace counts as missing.
                    If pkg.Genre.Trim.Length <= 0 Then
                        ' appsWithoutGenre stays Nothing when every app has a genre. UpdateGenreFromServer then
                        ' returns without a request.
                        If appsWithoutGenre Is Nothing Then
                            appsWithoutGenre = New Dictionary(Of String, FileSharingPackageInfo)
                        End If

                        appsWithoutGenre.Add(pkg.Identifier, pkg)
                    End If

                End If

            Next

            Me.UpdateGenreFromServer(appsWithoutGenre)

            ' DirectCast of Nothing gives Nothing, so a run without an argument falls back to
            ' default options.
            Dim para = DirectCast(e.Argument, IntelligentPara)
            If e.Argument Is Nothing Then
                para = New IntelligentPara()
            End If

            MainIcons.LoadByIntelligent(para)


        Catch ex As Exception
            ' Any failure is logged and swallowed. RunWorkerCompleted still runs and restores the
            ' controls.
            Common.LogException(ex.ToString, GetType(IconManage).Name)
        End Try
    End Sub

    Private Sub UpdateGenreFromServer(ByRef pkgList As Dictionary(Of String, FileSharingPackageInfo))
        ' A Nothing or empty list means every app already has a genre, so no request is made.
        If pkgList Is Nothing OrElse pkgList.Count <= 0 Then
            Return
        End If

        Dim iconList As New List(Of String)

        For Each p In pkgList.Values
            iconList.Add(p.Identifier)
        Next

        Dim newList = HtmlHelper.GetAppInfoFromServer(iconList, phoneDevice.Identifier, phoneDevice.Jailbreaked)

        ' Server entries are applied only to identifiers that were requested and whose entry is
        ' not Nothing. Extra keys are ignored, and only ItemId and GenreId are copied.
        For Each id In newList.Keys

            If Not pkgList.ContainsKey(id) Then
                Continue For
            End If

            Dim info = pkgList(id)

            If info Is Nothing Then
                Continue For
            End If

            Dim newinfo = newList(id)

            info.ItemId = newinfo.ItemId
            info.GenreId = newinfo.GenreId

        Next

        ' Every package with a GenreId gets its text looked up again and its cache file
        ' overwritten. This happens whether the GenreId came from the server or was already set.
        For Each p In pkgList.Values
            If String.IsNullOrEmpty(p.GenreId) Then
                Continue For
            End If

            Dim catefile = IO.Path.Combine(categorydir, Utility.ReplaceWinIllegalName(String.Format("{0}.txt", p.Identifier)))

            p.Genre = SoftManageDB.GetInstance.Get_GenreText_by_GenreId(p.GenreId, Language.CurrentLanguage)

            Using wri = New IO.StreamWriter(catefile, False, System.Text.Encoding.UTF8)
                wri.Write(p.Genre)
            End Using
        Next


    End Sub

    Private Sub bgwLoadCategory_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLoadCategory.RunWorkerCompleted
        ' Runs on the UI thread after DoWork returns, restoring the controls disabled in
        ' btnCategory_Click.
        UpdateControlStat(True)
    End Sub

End Class
End Namespace
