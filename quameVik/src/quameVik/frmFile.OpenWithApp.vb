Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.DefaultOpenWith (the apps that open each kind of shared file) calls.</summary>
Partial Public Class frmFile

    ''' <summary>The app chosen for the kind of shared file selected, when it is on the phone (Nothing otherwise).</summary>
    Private Function GetSelectedApp() As FileSharingPackageInfo
        If Me.mOpenWithApps Is Nothing OrElse Me.mSharingPackages Is Nothing OrElse Not Me.mOpenWithApps.ContainsKey(Me.mSelectedSharingType) Then Return Nothing
        Dim appId As String = Me.mOpenWithApps(Me.mSelectedSharingType)
        If appId Is Nothing OrElse Not Me.mSharingPackages.ContainsKey(appId) Then Return Nothing
        Return Me.mSharingPackages(appId)
    End Function

    ''' <summary>No app takes the kind of file selected: the list is emptied.</summary>
    Private Sub ClearFileList()
        Dim lvw As tbListView = GetCurrentListView()
        If lvw IsNot Nothing Then RemoveAllListViewItems(lvw)
        UpdateListViewItemCount(0)
    End Sub

    ''' <summary>Loads the node's folders and lists its files (LoadTreeNodeFiles).</summary>
    Private Sub LoadNodeFiles(ByVal node As TreeNode, ByVal blnShowFiles As Boolean, ByVal blnFirst As Boolean)
        LoadTreeNodeFiles(node, blnShowFiles, blnFirst)
    End Sub

    ''' <summary>The app whose shared files the screen shows now (by identifier) and its name on the title.</summary>
    Private Sub SetCurrentApp(ByVal identifier As String, ByVal name As String)
        If Me.mSharingPackages IsNot Nothing AndAlso identifier IsNot Nothing AndAlso Me.mSharingPackages.ContainsKey(identifier) Then
            mCurrentPackage = Me.mSharingPackages(identifier)
            lblTitle.Text = If(String.IsNullOrEmpty(mCurrentPackage.DisplayName), mCurrentPackage.Name, mCurrentPackage.DisplayName)
        Else
            lblTitle.Text = name
        End If
    End Sub

End Class

End Namespace
