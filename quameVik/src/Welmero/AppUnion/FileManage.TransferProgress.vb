' Reports file-transfer progress on the FileManage form and decides which preview, picture and
' share controls are shown for the current selection. HandleProgress and UpdateShowButtonStatus
' can both be called from any thread. Each checks InvokeRequired and, when needed, calls itself
' again on the form's thread through Invoke, so every control change runs there. HandleProgress
' turns byte counts into a percentage and picks status text from the ProgressAction and
' isAppFileTransfer. UpdateShowButtonStatus uses the selected node type, the search state and the
' path to pick one set of button settings.
Imports Welmero
Imports Welmero.Core
Imports Welmero.DataModule
Imports Welmero.MySoftInfo
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.WorkFlows
Imports Welmero.UserInterFaces
Imports Welmero.Utilities

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Only its selected-item count is read here, to tell whether an app is selected under a
    ''' PxlInstall node.
    ''' </summary>
    Dim foundAppListView As Welmero.Components.tbListView

#Region " 传输处理 "

    Private Sub HandleProgress( _
        ByVal FileName As String, _
        ByVal CurrentSize As Long, _
        ByVal TotalSize As Long, _
        ByVal action As ProgressAction _
    )
        If Me.InvokeRequired Then
            ' Invoke blocks until the call has run on the UI thread, so the caller sees the update
            ' finished before it continues.
            Me.Invoke( _
                New ProgressHanlder( _
                    AddressOf Me.HandleProgress _
                ), _
                FileName, _
                CurrentSize, _
                TotalSize, _
                action _
            )
            ' Without this return, the body would also run on the worker thread and touch controls
            ' off the UI thread.
            Return
        End If

        ' VB's / yields a Double that CLng rounds: 512 of 2048 bytes gives 51200/2048 = 25, and 1
        ' of 3 gives 33.33, so 33. The zero check keeps CLng away from infinity or NaN.
        If TotalSize > 0 Then
            Me.pbarShowProgress.Value = CLng((CurrentSize * 100) / TotalSize)
        Else
            Me.pbarShowProgress.Value = 0
        End If

        Select Case action
            Case ProgressAction.Prepair
                Me.pbarShowProgress.Visible = True
                ' isAppFileTransfer picks between the app-file wording and the server/phone wording.
                If Not (Me.isAppFileTransfer) Then
                    Me.lblCurrentFile.Text = Language.GetString("Welmero.Form.FileManage.ScanServerFile")
                Else
                    Me.lblCurrentFile.Text = Language.GetString("Welmero.Form.FileManage.ScanAPPFile")
                End If
            Case ProgressAction.Transfer
                Me.pbarShowProgress.Visible = True
                If Not (Me.isAppFileTransfer) Then
                    Me.lblCurrentFile.Text = String.Concat( _
                        Language.GetString("Welmero.Form.FileManage.ScanPhoneFile"), _
                        Language.GetString("Welmero.Form.FileManage.CopingFile"), _
                        FileName _
                        )
                Else
                    Me.lblCurrentFile.Text = String.Concat( _
                        Language.GetString("Welmero.Form.FileManage.ProcessingAppFile"), _
                        Language.GetString("Welmero.Form.FileManage.CopingFile"), _
                        FileName _
                        )
                End If
            Case ProgressAction.Delete
                Me.pbarShowProgress.Visible = False
                Me.lblCurrentFile.Text = String.Format(Language.GetString("Welmero.Form.FileManage.DeletingFile"), FileName)
                ' Delete leaves early, so the size label keeps its last text and DoEvents is
                ' skipped.
                Return
            Case ProgressAction.Completed
                ' The passed name is shown as is, and bar visibility stays as the earlier action
                ' left it.
                Me.lblCurrentFile.Text = FileName
            ' These actions, like any other unlisted value, change neither label text nor bar
            ' visibility; only the percentage and size text update.
            Case ProgressAction.CreateThumbnail, ProgressAction.UpdateDatabase

            Case Else

        End Select

        ' The size text is updated for every action except Delete.
        Me.lblTransSize.Text = String.Format( _
            Language.GetString("Welmero.Form.FileManage.TransferProgress"), _
            Welmero.CoreFoundation.Utility.FormatFileSize(CurrentSize), _
            Welmero.CoreFoundation.Utility.FormatFileSize(TotalSize) _
            )

        ' DoEvents pumps pending messages so the new label and bar values repaint before control
        ' returns to the caller.
        Application.DoEvents()
    End Sub
#End Region

#Region " 按钮和菜单实现 "

    '确定当前可用的操作按钮
    Public Sub UpdateShowButtonStatus(ByVal strPath As String)

        If Me.InvokeRequired Then
            Me.Invoke( _
                New UpdateShowButtonStatusHandler( _
                    AddressOf Me.UpdateShowButtonStatus _
                ), _
                strPath _
            )
            Return
        End If

        ' The branches are tested in order and only the first match applies, so search results
        ' override the share, image, install and video cases.
        If Me.selectedNodeType = TreeNodeType.FileSearch AndAlso Me.showsSearchResults Then
            '当前是在搜索结果里作出处理
            Me.btnShowPic.Visible = False
            Me.btnShareToWeiBo.Visible = False
        ElseIf Me.IsShareFile(strPath) Then
            '是否允许分享共享到浮云
            Me.btnPreview.Text = Language.GetString("Welmero.Form.FileManage.ShowInMiCloud")
            Me.btnPreview.Enabled = Me.CanPreview()
            Me.btnPreview.Visible = True
            Me.btnShareToWeiBo.Visible = True
            Me.btnShareToWeiBo.Enabled = True
            Me.tsmiShareToWeiBo.Visible = True
        ElseIf Me.IsImageFile(strPath.ToLower()) Then
            Me.btnShowPic.Text = Language.GetString("Welmero.Form.FileManage.ShowPicture")
            Me.btnShowPic.Enabled = Me.CanPreview()
            Me.btnShowPic.Visible = True
            Me.btnShareToWeiBo.Visible = False
            Me.tsmiPreview.Visible = False
        ElseIf (Me.selectedNodeType = TreeNodeType.PxlInstall) AndAlso Me.foundAppListView.SelectedItems.Count = 0 Then
            Me.btnShowPic.Text = Language.GetString("Welmero.Form.FileManage.Workflow.AppDoNotSelect")
            Me.btnPreview.Enabled = True
            Me.btnShowPic.Visible = True
            Me.pbarShowProgress.Visible = False
            Me.tsmiShareToWeiBo.Visible = False
        ElseIf Me.IsVideoSelected() Then
            Me.btnPreview.Text = Language.GetString("Welmero.Form.FileManage.VideoPreview")
            Me.btnPreview.Enabled = True
            Me.btnPreview.Visible = True
            Me.btnShareToWeiBo.Visible = False
            Me.tsmiShareToWeiBo.Visible = False
        Else
            ' The fallback hides the preview button, the progress bar and the share menu item.
            Me.btnPreview.Visible = False
            Me.pbarShowProgress.Visible = False
            Me.tsmiShareToWeiBo.Visible = False
        End If
    End Sub

#End Region

End Class
End Namespace
