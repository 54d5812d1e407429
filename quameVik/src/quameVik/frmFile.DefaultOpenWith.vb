' Chooses the default app for each file-sharing type on a device, refreshes the left tree node and
' its list after background work, opens the selected app's file-sharing connection, and matches
' list items against a search keyword. SetDefaultOpenWithApps fills mOpenWithApps from the
' installed sharing packages, then calls CheckOpenWithApps, which replaces any entry whose app is
' still not installed. The background worker calls RefreshSelectedNode, which marshals node and
' count updates onto the UI thread. OnSharingAppListCompleted reuses or reopens the connection
' handle kept in miTunesFileSharingAfc before loading the selected node's files.
Imports TCSIdpa7l7RN8eeytp0
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

#Region "字段"


    ''' <summary>
    ''' Passed to both GetHouseArrestAfc calls in OnSharingAppListCompleted, so the retry opens the
    ''' connection the same way as the first attempt.
    ''' </summary>
    Private mAppHouseArrestType As HouseArrestType

#End Region

#Region "实例化 释放"

    ''' <summary>
    ''' Packages are visited in mSharingPackages order. When both identifiers of a pair are
    ''' installed, the first one visited takes each empty slot, because once a slot holds an
    ''' installed app, the later one is skipped.
    ''' </summary>
    Private Sub SetDefaultOpenWithApps()
        Dim mAppInfo As Welmero.CoreFoundation.FileSharingPackageInfo
        For Each mAppInfo In Me.mSharingPackages.Values
            If mAppInfo.Identifier = S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(151620) OrElse mAppInfo.Identifier = S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(151680) Then
                ' A type is filled only when its current app is not a sharing app, so a choice
                ' that is still installed is kept. mOpenWithApps must already hold a key for every type used
                ' here, or the indexer throws KeyNotFoundException.
                If Not Me.IsSharingApp(Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Music)) Then Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Music) = mAppInfo.Identifier
                If Not Me.IsSharingApp(Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Player)) Then Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Player) = mAppInfo.Identifier
                If Not Me.IsSharingApp(Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.PDF)) Then Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.PDF) = mAppInfo.Identifier
                If Not Me.IsSharingApp(Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Zip)) Then
                    Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Zip) = mAppInfo.Identifier
                End If
                If Not Me.IsSharingApp(Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Document)) Then Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Document) = mAppInfo.Identifier

            ElseIf mAppInfo.Identifier = S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(151732) OrElse mAppInfo.Identifier = S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(151786) Then
                If Not Me.IsSharingApp(Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Movie)) Then
                    Me.mOpenWithApps(Welmero.CoreFoundation.FileSharingType.Movie) = mAppInfo.Identifier
                End If
            End If
        Next
        ' Slots that no installed package could fill are replaced with fixed defaults here, but
        ' only while mAppsChanged is set.
        Me.CheckOpenWithApps()
    End Sub

    Private Function IsSharingApp(identifier As String) As Boolean
        Return Me.mSharingPackages.ContainsKey(identifier)
    End Function

#End Region

    ''' <summary>
    ''' Stores the whole type-to-app map under the current device's identifier, so choices are kept
    ''' per device.
    ''' </summary>
    Private Sub SaveOpenWithApps(dict As Dictionary(Of Welmero.CoreFoundation.FileSharingType, String))
        MusicDB.Instance.Insert_OpenWith_Soft(Me.mDevice.Identifier, dict)
    End Sub

#Region " 节点选择 " '事件处理 节点选择

    ''' <summary>
    ''' Called from the background worker's DoWork, where InvokeRequired is true, so the work is
    ''' re-sent through Invoke and done on the UI thread. tvwLeft must have a selected node, or
    ''' ToString fails.
    ''' </summary>
    Private Sub RefreshSelectedNode(node As TreeNode)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of TreeNode)(AddressOf Me.RefreshSelectedNode), New Object() {node})
        Else
            Me.UpdateNodeText(node)
            ' The history entry comes from the tree's current selection, not from the node
            ' argument.
            Me.AddPathHistory(tvwLeft.SelectedNode.ToString())
            Me.UpdateListViewItemCount(Me.mSharingListView.Items.Count)
        End If
    End Sub

#End Region    '事件处理 节点选择

    ''' <summary>
    ''' The button is shown for every type except Other. The node is renamed only when its Name
    ''' lacks the prefix checked below.
    ''' </summary>
    Private Sub UpdateNodeText(node As TreeNode)
        If Me.mSelectedSharingType = Welmero.CoreFoundation.FileSharingType.Other Then
            Me.btnUseOtherApp.Visible = False
        Else
            Me.btnUseOtherApp.Visible = True
        End If

        If node.Name.StartsWith(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(151836)) Then Return

        Select Case Me.mSelectedSharingType
            Case Welmero.CoreFoundation.FileSharingType.Music
                Me.SetNodeText(node, Language.GetString(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(151842)))
            Case Welmero.CoreFoundation.FileSharingType.Player
                Me.SetNodeText(node, Language.GetString(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(151886)))
            Case Welmero.CoreFoundation.FileSharingType.PDF
                Me.SetNodeText(node, Language.GetString(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(151928)))
            Case Welmero.CoreFoundation.FileSharingType.Zip
                Me.SetNodeText(node, Language.GetString(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(151970)))
            Case Welmero.CoreFoundation.FileSharingType.Document
                Me.SetNodeText(node, Language.GetString(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(152012)))
            Case Welmero.CoreFoundation.FileSharingType.Movie
                Me.SetNodeText(node, Language.GetString(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(152058)))
            ' Other is assigned directly, so it skips SetNodeText's equality check.
            Case Welmero.CoreFoundation.FileSharingType.Other
                node.Text = Language.GetString(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(152104))
        End Select
    End Sub


    ''' <summary>
    ''' Assigns only when the text differs, so an unchanged label causes no node update.
    ''' </summary>
    Private Sub SetNodeText(node As TreeNode, text As String)
        If Not node.Text = text Then
            node.Text = text
        End If
    End Sub

    Private Sub bgwGetiTunesSharingAppList_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwGetiTunesSharingAppList.DoWork
        Try
            Me.RefreshSelectedNode(e.Argument)
        Catch ex As Exception
            Common.Log(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(152140) & ex.ToString())
        End Try

    End Sub

    Private Sub OnSharingAppListCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim mFirstItem As Boolean = False
        Dim AppInfo As Welmero.CoreFoundation.FileSharingPackageInfo = Nothing

        Dim mSelectedNode As TreeNode
        ' Only a Document form, or a form showing the Other type, goes on to open an app
        ' connection. Any other form just moves the loading panel behind.
        If Me.mFormType <> FileFormType.Document AndAlso Me.mSelectedSharingType <> Welmero.CoreFoundation.FileSharingType.Other Then
            Me.pnlLoading.SendToBack()
            Exit Sub
        End If

        Me.UpdateButtonStatus()
        AppInfo = Me.GetSelectedApp()

        mSelectedNode = Me.tvwLeft.SelectedNode
        ' With no app selected, the list is cleared and the node's files are loaded without a
        ' connection.
        If AppInfo Is Nothing Then
            Me.ClearFileList()
            Me.LoadNodeFiles(mSelectedNode, True, False)
            Return
        End If

        Me.ShowPanels(False, False, False, False, False, False)

        ' The handle is reused only when the same app is still selected and the handle is
        ' non-zero. Otherwise a new connection is requested for the new app.
        If Not AppInfo.Identifier = Me.mCurrentAppIdentifier OrElse Me.miTunesFileSharingAfc = IntPtr.Zero Then
            Me.mCurrentAppIdentifier = AppInfo.Identifier
            Me.miTunesFileSharingAfc = Me.mDevice.GetHouseArrestAfc(AppInfo.Identifier, Me.mAppHouseArrestType, False)
        End If

        ' A single retry after half a second is made before giving up. If both attempts return
        ' zero, the error panels are shown and nothing is loaded.
        If Me.miTunesFileSharingAfc = IntPtr.Zero Then
            Welmero.CoreFoundation.Utility.WaitSeconds(0.5)
            Me.miTunesFileSharingAfc = Me.mDevice.GetHouseArrestAfc(AppInfo.Identifier, Me.mAppHouseArrestType, False)
        End If

        If Me.miTunesFileSharingAfc = IntPtr.Zero Then
            Me.ShowPanels(True, False, False, False, False, True)
            Return
        End If

        Me.SetCurrentApp(Me.mCurrentAppIdentifier, Me.mCurrentAppIdentifier)
        Me.ShowSharingApp(mSelectedNode)
        mFirstItem = False
        ' A node with no children, or with one child whose text is empty, is treated as not yet
        ' expanded, so the load runs in first-item mode.
        If mSelectedNode.Nodes.Count = 0 OrElse (mSelectedNode.Nodes.Count = 1 AndAlso mSelectedNode.Nodes(0).Text.Length = 0) Then
            mFirstItem = True
        End If

        Me.LoadNodeFiles(mSelectedNode, True, mFirstItem)

        Me.UpdateListViewItemCount(Me.mSharingListView.Items.Count)
    End Sub


    Private Sub CheckOpenWithApps()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf CheckOpenWithApps))
        Else
            ' The flag is cleared before the work starts, so a second call does nothing until the
            ' flag is set again.
            If Me.mAppsChanged Then
                Me.mAppsChanged = False
                Dim Dictionary As New Dictionary(Of Welmero.CoreFoundation.FileSharingType, String)()
                ' Replacements are gathered in a separate dictionary and applied afterwards,
                ' because assigning into mOpenWithApps while enumerating its Keys would throw
                ' InvalidOperationException.
                For Each item As Welmero.CoreFoundation.FileSharingType In Me.mOpenWithApps.Keys
                    If Not Me.mSharingPackages.ContainsKey(Me.mOpenWithApps(item)) Then
                        Select Case item
                            Case Welmero.CoreFoundation.FileSharingType.Music, Welmero.CoreFoundation.FileSharingType.Player, Welmero.CoreFoundation.FileSharingType.PDF, Welmero.CoreFoundation.FileSharingType.Zip, Welmero.CoreFoundation.FileSharingType.Document
                                Dictionary.Add(item, S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(152212))
                            Case Welmero.CoreFoundation.FileSharingType.Movie
                                ' The Movie default depends on whether the lowercased device
                                ' product type contains a fixed substring. For example, one
                                ' product type gets the first replacement and any other gets the
                                ' second.
                                If Me.mDevice.ProductType.ToLower().Contains(S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(152254)) Then
                                    Dictionary.Add(item, S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(152266))
                                Else
                                    Dictionary.Add(item, S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(152302))
                                End If
                        End Select
                    End If
                Next

                For Each itm As Welmero.CoreFoundation.FileSharingType In Dictionary.Keys
                    Me.mOpenWithApps(itm) = Dictionary(itm)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A case-sensitive substring match on the item text is tried first. If it fails, the pinyin
    ''' form of the text must start with the keyword, ignoring case, so a keyword matches the start
    ''' of the pinyin but not its middle.
    ''' </summary>
    Private Function IsMatchItem(item As ListViewItem, keyword As String) As Boolean
        Dim mResult As Boolean = False
        Dim mPyName As String
        If item.Text.Contains(keyword) Then
            mResult = True

        Else
            mPyName = PinYinClass.MakePinYin(item.Text, PinYinOptions.All)
            If mPyName.StartsWith(keyword, StringComparison.OrdinalIgnoreCase) Then

                mResult = True

            End If
        End If
        Return mResult
    End Function

End Class
End Namespace
