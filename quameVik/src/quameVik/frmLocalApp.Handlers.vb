Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmLocalApp

    ' The handler names frmLocalApp.InitServices joins to the package reader, the list and the phone's helpers,
    ' routed to the pieces' handlers of the same events (.3, .5, .7, .8, .12, .Filters).

    ''' <summary>Whether the program's authorization (its version setting) is the 4.0 one the phone's authorize helper then asks for.</summary>
    Private NotInheritable Class tools
        Public Shared ReadOnly Property IsSupportDAC As Boolean
            Get
                Return Common.CompareVer(Welmero.AppUnion.AuthIniSetting.GetAuthVersion(), "4.0", 4) >= 0
            End Get
        End Property
    End Class

    Private Sub packageReader_LoadProgress(ByVal iCurrentPercent As Integer, ByVal iTotalNum As Integer, ByVal tg As String, ByVal act As IApplePackageReader.Action, ByVal appname As String)
        OnWorkingProgress(iCurrentPercent, iTotalNum, tg, act, appname)
    End Sub

    Private Sub packageReader_PackageReloadCompleted(ByVal packages As List(Of PackageInfo), ByVal tg As String)
        OnWorkingDone(packages, tg)
    End Sub

    Private Sub packageReader_PackageLoadSchedule(ByVal tg As String, ByVal sch As ApplePackageReaderSchedule)
        OnWorkingSchedule(tg, sch)
    End Sub

    Private Sub packageReader_PackageAdd(ByVal packages As List(Of PackageInfo))
        OnNewPackagesFound(packages)
    End Sub

    Private Sub packageReader_PackageRemoved(ByVal packages As List(Of PackageInfo))
        OnPackageRemovedFromSource(packages)
    End Sub

    Private Sub installHelper_InstallEventHandler(ByVal sender As Object, ByVal args As Welmero.AppUnion.InstallArgs)
        mInstallHelper_InstallEventHandler(sender, args)
    End Sub

    Private Sub DgvInstallListCellButtonClick(ByVal sender As Object, ByVal e As CellButtonEventArgs)
        dgvApp_CellButtonClick(sender, e)
    End Sub

    Private Sub HandleShowCollectToolTip(ByVal rowIndex As Integer, ByVal isShowTip As Boolean)
        ShowFavouriteTip(rowIndex, isShowTip)
    End Sub

    Private Sub DgvInstallListCellCollectButtonClick(ByVal rowIndex As Integer)
        SetAppCollect(rowIndex)
    End Sub

    Private Sub dgvInstallList_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        m_dgaApp_DragEnter(sender, e)
    End Sub

    Private Sub dgvInstallList_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        m_dgaApp_DragDrop(sender, e)
    End Sub

    Private Sub iDeviceAuth_AuthorizeStart(ByVal sender As Object, ByVal e As EventArgs)
        OnAuthorizeStart(sender, e)
    End Sub

    Private Sub iDeviceAuth_AuthorizeCompleted(ByVal sender As Object, ByVal e As Welmero.Device.AuthorizeEventArgs)
        OnAuthorizeCompleted(sender, e)
    End Sub

    ''' <summary>The repair button follows the phone (connected) and its authorization (authorizing).</summary>
    Private Sub SetProgressSateWithCheckAuth(ByVal connected As Boolean, ByVal authorizing As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean, Boolean)(AddressOf SetProgressSateWithCheckAuth), connected, authorizing)
            Return
        End If
        Me.SetRepairButton(connected, authorizing)
    End Sub

    ''' <summary>The page forgets the installs it follows (it closes).</summary>
    Private Sub ClearUploadMan()
        If mListInstalling IsNot Nothing Then
            mListInstalling.Clear()
        End If
    End Sub

    ''' <summary>The selection's count on the app screen's info line is cleared.</summary>
    Private Sub ResetSelectCount()
        If mFrmApp IsNot Nothing Then
            mFrmApp.ShowInfoMsg(FunctionMappingKey, String.Empty)
        End If
    End Sub

    Private Sub SetButtonState(ByVal enabled As Boolean)
        Me.SetButtonEnable(enabled)
    End Sub

    ''' <summary>Adds packages chosen in a file dialog (ShowAddFilesFromDisk).</summary>
    Private Sub AddAppFiles()
        Me.ShowAddFilesFromDisk()
    End Sub

    ''' <summary>Adds the packages of a folder (ShowAddFilesFromiTunes: a folder dialog unless folder is given).</summary>
    Private Sub AddAppFolder(ByVal folder As String)
        Me.ShowAddFilesFromiTunes(folder)
    End Sub

End Class
End Namespace
