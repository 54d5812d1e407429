' Shows a device's icon layout in an embedded icon control and offers plist backup and restore,
' reload, saving back to the device, categorisation and app uninstall. The first load runs on a
' background thread behind a full-size loading panel, and AdjusetLayout removes that panel on the
' UI thread. Categorisation runs on a BackgroundWorker. For each file-sharing app without a genre
' it tries the local database, then the device, then a server query, and caches any genre it finds
' before asking the control to arrange icons. Controls stay disabled until the worker completes.
Imports System.Threading
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports System.Runtime.InteropServices

Namespace quameVik
Public Class frmIconManage
    ''' <summary>
    ''' Built in InitControls as the backup root with the device serial number appended, and created
    ''' there if needed. Both plist dialogs open in this folder.
    ''' </summary>
    Private mstrBackupPath As String
    Private mctlIconManager As Welmero.AppUnion.tbIconControl
    ''' <summary>
    ''' Kept so BeforeFormClose can abort the initial load if it is still running.
    ''' </summary>
    Private mthManageIcon As Threading.Thread

#Region "  界面代码  "
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.CanResize = True
        Me.MinimumSize = New Size(810, 630)
        Me.lblLoadCategory.Visible = False
        Me.lblLoadCategory.Text = String.Empty
        mctlIconManager = New Welmero.AppUnion.tbIconControl
        Me.pnlCenter.Controls.Add(mctlIconManager)
        mctlIconManager.BringToFront()
        ' The control fills the form width and its height minus the top panel and 33 pixels. For a
        ' form of 810x630 with pnlTop.Bottom at 60, this gives 810x537 at (0,60). With Anchor None
        ' it keeps that size when the form resizes.
        mctlIconManager.Size = New Size(Me.Width, Me.Height - 33 - Me.pnlTop.Bottom)
        mctlIconManager.Location = New Size((Me.Width - mctlIconManager.Width) \ 2, Me.pnlTop.Bottom)
        mctlIconManager.Anchor = AnchorStyles.None
        AddHandler mctlIconManager.UninstallClick, AddressOf Me.UninstallApp
        Me.mstrBackupPath = IO.Path.Combine(Folder.BackupFolder & mDevice.SerialNumber, "")
        Folder.CheckFolder(Me.mstrBackupPath)
        ' The loading panel covers everything until AdjusetLayout hides it and sends it back.
        Me.pnlLoading.Dock = DockStyle.Fill
        Me.pnlLoading.BringToFront()
        ' Starts only after the control, the uninstall handler and the backup path are set up. As
        ' a background thread it does not keep the process alive.
        mthManageIcon = New Threading.Thread(AddressOf LoadIcon)
        Dim thd As Threading.Thread = mthManageIcon
        thd.IsBackground = True
        thd.Start()
        thd = Nothing
        If Common.RunInChina Then
            Common.SetImageLocation(Me.pbLoading, My.Resources.gif_loading_24)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Both a normal finish and an ordinary exception end in
    ''' AdjusetLayout, so the loading panel is always removed. A ThreadAbortException from
    ''' BeforeFormClose is swallowed without touching the closing form.
    ''' </summary>
    Private Sub LoadIcon()
        Try
            mctlIconManager.Load(mDevice, True)
            Me.AdjusetLayout()
        Catch ex As ThreadAbortException
        Catch ex As Exception
            Common.LogException(ex.ToString, "LoadIcon")
            Me.AdjusetLayout()
        End Try
    End Sub

    Private Delegate Sub ManageIconDelegate()
    ''' <summary>
    ''' When called from the worker, Invoke blocks until the UI thread reruns this method. On that
    ''' rerun InvokeRequired is false, so the else branch runs.
    ''' </summary>
    Private Sub AdjusetLayout()
        If Me.InvokeRequired Then
            Me.Invoke(New ManageIconDelegate(AddressOf Me.AdjusetLayout))
        Else
            Me.pnlLoading.Visible = False
            Me.pnlLoading.SendToBack()
            Me.mctlIconManager.IconManager.TextFolder = Me.Language.GetString("图标管理.未分类")
            Me.mctlIconManager.IconManager.TextTool = Me.Language.GetString("")
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.Text = Language.GetString("界面文字.图标管理")
        Me.btnBackup.Text = Language.GetString("按钮.备份")
        Me.btnRestore.Text = Language.GetString("按钮.恢复到最新备份")
        Me.btnReload.tbToolTip = Me.Language.GetString("按钮.分类排序")
        Me.lblLoading.Text = Language.GetString("界面文字.正在获取数据")
        Me.btnCategory.Text = Me.Language.GetString("按钮.分类排序")
        Me.btnSync.Text = Me.Language.GetString("按钮.同步到手机")
    End Sub

    ''' <summary>
    ''' Acts only when the base class did not cancel the close. It aborts a load thread that has not
    ''' stopped and ignores any exception from Abort.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        If pblnCancelClose Then
            Return
        End If
        Try
            If Me.mthManageIcon IsNot Nothing AndAlso Me.mthManageIcon.ThreadState <> Threading.ThreadState.Stopped Then
                Me.mthManageIcon.Abort()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "倒入、导出事件"
    '倒出到plist
    Private Sub btnBackup_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Dim dlgSaveFile As SaveFileDialog
        dlgSaveFile = New SaveFileDialog
        dlgSaveFile.InitialDirectory = Me.mstrBackupPath
        dlgSaveFile.DefaultExt = ""
        dlgSaveFile.Filter = "plist(*.plist)|*.plist|All File(*.*)|*.*"
        ' The default name embeds a twelve-digit timestamp in yyMMddHHmmss order and the device
        ' name.
        dlgSaveFile.FileName = String.Format("手机图标_{0}_{1}.plist", Now.ToString("yyMMddHHmmss"), mDevice.DeviceName)
        If dlgSaveFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.mctlIconManager.SaveToPlist(dlgSaveFile.FileName)
        End If
    End Sub

    '倒入plist
    Private Sub btnRestore_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim dlgOpenFile As OpenFileDialog
        dlgOpenFile = New OpenFileDialog
        dlgOpenFile.Filter = "plist(*.plist)|*.plist|All File(*.*)|*.*"
        dlgOpenFile.InitialDirectory = Me.mstrBackupPath
        If dlgOpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.mctlIconManager.LoadFromPlist(dlgOpenFile.FileName)
        End If
    End Sub
#End Region

#Region "刷新、分类"

    ''' <summary>
    ''' Unlike the initial load, this Load runs synchronously on the UI thread, so the form is
    ''' unresponsive until it returns.
    ''' </summary>
    Private Sub btnReload_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnReload.Click
        Me.lblLoadCategory.Text = String.Empty
        Me.btnReload.Enabled = False
        Me.mctlIconManager.Load(mDevice, True)
        Me.btnReload.Enabled = True
    End Sub

    '同步
    Private Sub btnSync_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnSync.Click
        Me.btnSync.Enabled = False
        ' DoEvents lets the disabled button repaint before Save blocks the UI thread.
        Application.DoEvents()
        Me.mctlIconManager.Save()
        Me.lblLoadCategory.Visible = True
        Me.lblLoadCategory.Text = Me.Language.GetString("界面文字.正在同步到手机")
        Me.btnSync.Enabled = True
        ' The status label appears only after Save returns. It stays visible for three seconds
        ' before being hidden.
        Utility.WaitSeconds(3.0)
        Me.lblLoadCategory.Visible = False
    End Sub

    Private mfmIconSort As frmIconSort
    Private Sub btnCategory_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnCategory.Click
        '进行分类
        If Me.mfmIconSort Is Nothing Then
            ' The dialog is created once and reused, so its settings persist between openings. The
            ' second argument is true when the device VersionNumber is below 500.
            Me.mfmIconSort = New frmIconSort(mApplication, mDevice.VersionNumber < 500)
        End If
        If Me.mfmIconSort.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.EnableControl(False)
            ' The dialog's IntelligentPara becomes the worker argument. Controls are re-enabled in
            ' RunWorkerCompleted.
            Me.bgwLoadCategory.RunWorkerAsync(mfmIconSort.IntelligentPara)
        End If
    End Sub

    ''' <summary>
    ''' Disabling also shows lblLoadCategory, which the worker uses for progress text.
    ''' </summary>
    Private Sub EnableControl(ByVal isEnabled As Boolean)
        Me.pnlTop.Enabled = isEnabled
        Me.btnSync.Enabled = isEnabled
        Me.lblLoadCategory.Visible = Not isEnabled
        Me.mctlIconManager.Enabled = isEnabled
    End Sub
#End Region

#Region "卸载应用"
    Private Sub UninstallApp(ByVal c As Object, ByVal e As UninstallEventArgs)
        If tbMessageBox.Show(Me, String.Format(Language.GetString("图标管理.删除App前的提示"), e.DisplayName), Language.GetString("图标管理.删除App前提示的标题"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.OK Then
            ' Cancel becomes true when the device reports the uninstall failed. If the user
            ' declines the prompt, Cancel is left unchanged.
            e.Cancel = Not mDevice.UninstallApplication(e.Identifier, String.Empty)
        End If
    End Sub
#End Region

#Region "分类显示"
    Private Delegate Sub ChangeLabelDelegate(ByVal message As String)
    ''' <summary>
    ''' The worker calls this method. Invoke marshals the update to the UI thread, and DoEvents
    ''' repaints the label right away.
    ''' </summary>
    Private Sub SetLabel(ByVal message As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ChangeLabelDelegate(AddressOf Me.SetLabel), New Object() {message})
        Else
            Me.lblLoadCategory.Text = message
            Application.DoEvents()
        End If
    End Sub

    Private Sub bgwCategory_DoWork(ByVal c As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLoadCategory.DoWork
        '读取分类信息
        Try
            Dim intIndex As Integer, dicapps As Dictionary(Of String, FileSharingPackageInfo)
            intIndex = 0
            dicapps = mDevice.InstalledApplications(ApplicationType.FileSharing, False)
            Dim Identifiers As Dictionary(Of String, FileSharingPackageInfo) = Nothing
            Dim fsp As FileSharingPackageInfo
            Dim back As PackageInfo
            For Each fsp In dicapps.Values
                intIndex += 1
                SetLabel(String.Format(Language.GetString("图标管理.正在加载按重要性分类的App"), intIndex, dicapps.Count))
                ' Apps that already have a genre skip every lookup.
                If Not String.IsNullOrEmpty(fsp.Genre) Then
                    Continue For
                End If
                back = SoftManageDB.GetInstance().SearchSKU(fsp.Identifier)
                ' A local database hit with a non-empty genre supplies ItemId, Genre and GenreId
                ' directly.
                If back IsNot Nothing AndAlso back.Genre.Length > 0 Then
                    fsp.ItemId = back.ItemId
                    fsp.Genre = back.Genre
                    fsp.GenreId = back.GenreId
                Else
                    ' Otherwise the device is asked for the app's info. Any GenreId found is
                    ' turned into genre text in the current language and cached locally when
                    ' non-empty.
                    mDevice.UpdateFileSharingPackageInfo(fsp, True)
                    If Not String.IsNullOrEmpty(fsp.GenreId) Then
                        fsp.Genre = SoftManageDB.GetInstance().Get_GenreText_by_GenreId(fsp.GenreId, Me.Language.CurrentLanguage)
                    End If
                    If (fsp.Genre).Length > 0 Then
                        SoftManageDB.GetInstance().Insert_SKU_ITEM(fsp.Identifier, fsp.ItemId, fsp.GenreId, fsp.Genre)
                    End If
                End If
                ' Apps still lacking a GenreId are collected for the server query. The dictionary
                ' is created lazily, so it stays Nothing when every app was resolved.
                If Not String.IsNullOrEmpty(fsp.GenreId) Then
                    Continue For
                End If
                If Identifiers Is Nothing Then
                    Identifiers = New Dictionary(Of String, FileSharingPackageInfo)
                End If
                Identifiers.Add(fsp.Identifier, fsp)
            Next
            GetGenreFromServer(Identifiers)
            Dim para As IntelligentPara
            ' A missing argument falls back to a default IntelligentPara.
            If e.Argument Is Nothing Then
                para = New IntelligentPara
            Else
                para = DirectCast(e.Argument, IntelligentPara)
            End If
            ' Exceptions are logged rather than rethrown. RunWorkerCompleted still fires and
            ' re-enables the controls.
            Me.mctlIconManager.LoadByIntelligent(para)
        Catch ex As Exception
            Common.LogException(ex.ToString, "bgwCategory_DoWork")
        End Try
    End Sub

    ''' <summary>
    ''' Returns at once for Nothing or an empty dictionary. Otherwise it sends all identifiers with
    ''' the device identifier and jailbreak flag. Only keys present in both the request and the
    ''' response update the package objects in place. Since every entry arrived without a GenreId,
    ''' only those the server filled are inserted into the local database.
    ''' </summary>
    Private Sub GetGenreFromServer(ByRef Identifiers As Dictionary(Of String, FileSharingPackageInfo))
        If Identifiers IsNot Nothing AndAlso Identifiers.Count > 0 Then

        Else
            Return
        End If
        Dim lstIdentifiers As New List(Of String)
        For Each item As PackageInfo In Identifiers.Values
            lstIdentifiers.Add(item.Identifier)
        Next
        Dim ExistIdentifiers As Dictionary(Of String, FileSharingPackageInfo)
        ExistIdentifiers = Welmero.CoreFoundation.HtmlHelper.GetAppInfoFromServer(lstIdentifiers, mDevice.Identifier, mDevice.Jailbreaked)
        Dim info As PackageInfo
        For Each Key As String In ExistIdentifiers.Keys
            If Not Identifiers.ContainsKey(Key) Then
                Continue For
            End If
            Dim fsp As FileSharingPackageInfo
            fsp = Identifiers(Key)
            If fsp Is Nothing Then
                Continue For
            End If
            info = ExistIdentifiers(Key)
            fsp.ItemId = info.ItemId
            fsp.GenreId = info.GenreId
            fsp.Genre = info.Genre
        Next
        For Each fsp As PackageInfo In Identifiers.Values
            If String.IsNullOrEmpty(fsp.GenreId) Then
                Continue For
            End If
            SoftManageDB.GetInstance().Insert_SKU_ITEM(fsp.Identifier, fsp.ItemId, fsp.GenreId, fsp.Genre)
        Next
    End Sub

    Private Sub bgwCategory_RunWorkerCompleted(ByVal c As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLoadCategory.RunWorkerCompleted
        Me.EnableControl(True)
    End Sub
#End Region

#Region "界面布局"
    ''' <summary>
    ''' Runs whenever any of the four buttons changes size, for example after SetInterface sets
    ''' their text. It places restore, backup and category left to right after btnSync, with
    ''' 15-pixel gaps, aligned to btnSync's top.
    ''' </summary>
    Private Sub SetLocation(ByVal c As Object, ByVal e As System.EventArgs) Handles btnBackup.SizeChanged, btnRestore.SizeChanged, btnCategory.SizeChanged, btnSync.SizeChanged
        Me.btnRestore.Location = New Point(Me.btnSync.Right + 15, Me.btnSync.Top)
        Me.btnBackup.Location = New Point(Me.btnRestore.Right + 15, Me.btnSync.Top)
        Me.btnCategory.Location = New Point(Me.btnBackup.Right + 15, Me.btnSync.Top)
    End Sub
#End Region

End Class
End Namespace
