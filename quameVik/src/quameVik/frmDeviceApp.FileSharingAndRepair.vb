' Form-side helpers for the device app page: they run the file-sharing backup dialog, build app
' tooltips, refresh the app count shown on the function grid, copy package data into file-sharing
' records, and drive the repair button and status text. The backup dialog is created once and kept
' in m_frmBackup. The authorization handler always calls RefreshApp first, then shows a status
' message only when the grid's function value for FunctionMappingKey is true.
Imports Welmero.CoreFoundation
Imports System.Text
Imports Welmero.Components
Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits Welmero.Components.tbBaseGuiForm

#Region "Defines"

#End Region

#Region "Variables"

    ''' <summary>
    ''' Added to the installed user-application count whenever SetFunctionsValue has to recount.
    ''' </summary>
    Dim mExtraAppCount As Integer

#End Region
#Region "Logic Methods"
    ''' <summary>
    ''' Reuses one backup dialog and reloads it with the given data. Returns the trimmed folder from
    ''' the dialog on OK, or the default backup folder if that text is empty. Returns an empty
    ''' string when the dialog is not confirmed.
    ''' </summary>
    Private Function FileSharingBackup(ByVal info As Welmero.CoreFoundation.FileSharingPackageInfo, ByVal id As Integer, ByVal result As Boolean) As Object
        Dim bPath As String = ""
        Dim backupViewer As frmDeviceAppBackup = Nothing

        If m_frmBackup Is Nothing Then
            m_frmBackup = New frmDeviceAppBackup(m_appPackage)
        End If
        backupViewer = m_frmBackup
        backupViewer.LoadData(info, id, result, m_CurDevice)

        If backupViewer.ShowDialog(Me) = DialogResult.OK Then
            backupViewer = Nothing
            bPath = m_frmBackup.txtBackupFolder.Text.Trim

            If bPath.Length = 0 Then
                bPath = Welmero.CoreFoundation.Folder.BackupFolder
                ' The default folder returns early, so CheckFolder runs only on a folder the user
                ' typed.
                Return bPath
            End If
            CheckFolder(bPath)
        End If
        Return bPath
    End Function

    ''' <summary>
    ''' Uses Name, or Identifier when Name is empty, then appends the version and minimum OS text.
    ''' For example, Name "Notes" and Version "2.1" start as "Notesv2.1". The extra prerun
    ''' description is added only when detail is true.
    ''' </summary>
    Private Function GetToolTip(ByVal info As Welmero.CoreFoundation.PackageInfo, ByVal detail As Boolean) As Object
        Dim tip As String
        tip = info.Name
        If tip.Length = 0 Then
            tip = info.Identifier
        End If

        If Welmero.CoreFoundation.BundleHelper.PickBundleVersion(info).Length > 0 Then
            tip &= String.Format("v{0}", info.Version)
        End If
        If info.MinimumOSVersion.Length > 0 Then
            tip &= String.Format(Welmero.CoreFoundation.StringResources.VersionPrerun, info.MinimumOSVersion, IIf(detail, Language.GetString("desc_prerun"), ""))
        End If

        ' Appending "" turns a Nothing result into an empty string before the name cleanup.
        tip = Welmero.CoreFoundation.Common.ReplaceWinIllegalName(tip & "")

        Return tip
    End Function

    ''' <summary>
    ''' A count of -1 means recount: with 12 user apps and mExtraAppCount of 3, the grid gets 15.
    ''' Nothing happens until m_Grid exists.
    ''' </summary>
    Private Sub SetFunctionsValue(Optional ByVal count As Integer = -1)
        If m_Grid IsNot Nothing Then
            If count = -1 Then
                Dim list = m_CurDevice.InstalledApplications(Welmero.CoreFoundation.ApplicationType.UserApplication, False)

                count = list.Count + mExtraAppCount
            End If
            SetFunctionValue(m_Grid, Welmero.CoreFoundation.FunctionKey.DeviceApp, count)
        End If
    End Sub
    Private Sub SetFunctionsValueCore(ByVal value As Boolean)

        If m_Grid IsNot Nothing Then
            SetFunctionsCoreValue(m_Grid, Welmero.CoreFoundation.FunctionKey.DeviceApp, value)
        End If
    End Sub
    ''' <summary>
    ''' Overwrites sharingInfo's display and path fields from info. The package type is always set
    ''' to IOS, and IsRemovable is always False.
    ''' </summary>
    Private Sub FileSharingSync(ByVal info As Welmero.CoreFoundation.PackageInfo, ByVal sharingInfo As Welmero.CoreFoundation.FileSharingPackageInfo)

        sharingInfo.Name = info.Name
        sharingInfo.IconName = Welmero.CoreFoundation.BundleHelper.PickBundleIcon(info)
        sharingInfo.AppIconUrl = info.AppIconUrl
        sharingInfo.AppleId = info.AppleId
        sharingInfo.ApplicationType = info.ApplicationType
        sharingInfo.PurchaseDate = info.PurchaseDate
        sharingInfo.Version = Welmero.CoreFoundation.BundleHelper.PickBundleVersion(info)
        sharingInfo.DeviceAppFolder = info.PackagePath

        sharingInfo.PackageType = Welmero.CoreFoundation.PackageType.IOS
        sharingInfo.IsRemovable = False
    End Sub
    Private Sub backupApps_Process(ByVal selected As DataGridViewRow, ByVal firstStep As Boolean)

    End Sub

    ''' <summary>
    ''' A running repair always disables the button and shows the running text, whatever enable
    ''' says. DoEvents lets the new text and state repaint before any long work continues.
    ''' </summary>
    Private Sub SetRepairState(ByVal enable As Boolean, ByVal running As Boolean)
        If running Then
            btnRepair.Text = Language.GetString("repair_running")
            btnRepair.Enabled = False
        Else
            btnRepair.Text = Language.GetString("repair")
            btnRepair.Enabled = IIf(enable, True, False)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows msg, holds it for WaitSeconds(3), then clears the state with an empty message.
    ''' </summary>
    Private Sub ShowState(ByVal msg As String)
        SetState(True, msg)
        Welmero.CoreFoundation.Utility.WaitSeconds(3)
        SetState(False, String.Empty)
    End Sub
#End Region

#Region "Gui Events "
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshApp(True, True)
    End Sub

    Private Sub DeviceApp_OnVisitAuthorize(ByVal sender As Object, ByVal e As Welmero.Device.AuthorizeEventArgs)
        Dim authorized As Boolean
        Dim stateText As String
        ' While authorization is still in progress, or the sender reports it is not connected, the
        ' list is refreshed and no message is shown.
        If e.Result = Welmero.Device.AuthorizeResult.Authorizing OrElse Not sender.IsConnected Then
            RefreshApp(True, False)
            Return
        End If

        stateText = ""
        authorized = False
        ' Success and Failed count as authorized, and Failed adds the lock-code error text.
        ' Refused and Cancel add their own text. Timeout adds nothing, so only the lock-code
        ' prompt is shown.
        Select Case e.Result
            Case Welmero.Device.AuthorizeResult.Refused
                authorized = False
                stateText = Language.GetString("refuse")
            Case Welmero.Device.AuthorizeResult.Cancel
                authorized = False
                stateText = Language.GetString("cancel")
            Case Welmero.Device.AuthorizeResult.Success
                authorized = True
            Case Welmero.Device.AuthorizeResult.Failed
                authorized = True
                stateText = Language.GetString("iphone_lock_code_error")
            Case Welmero.Device.AuthorizeResult.Timeout
                authorized = False
        End Select

        If authorized Then
            stateText = Language.GetString("authorize_success_tip") & stateText
        Else
            stateText = Language.GetString("enter_device_lock_code_tip") & stateText
        End If
        RefreshApp(True, False)
        If CBool(GetFunctionValue(m_Grid, FunctionMappingKey)) Then
            ShowState(m_CurDevice.DeviceName & ": " & stateText)
        End If
    End Sub

#End Region
#Region "ThreadSafe"

#End Region
End Class


End Namespace
