' Runs the file form's UI-thread callbacks: progress display, the closing status text, share-menu
' visibility and per-file delete feedback. PostAction, ShowProgress, UpdateShowButtonStatus and
' RemoveFinishDeleteItems each check InvokeRequired and re-invoke themselves on the form's thread
' through a matching delegate before touching controls. WaitThreadExite blocks until the progress
' thread ends, then calls PostAction to show the final list count. SetAppDescription builds the
' description label from the tree node type and m_supportedAppName, and GetAppInfo supplies the
' app icon, preview and file filter it uses.
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
    Partial Public Class frmFile
        Inherits quameVik.frmFileBase

        ''' <summary>
        ''' Worker thread whose progress reaches ShowProgress; WaitThreadExite joins it unless its
        ''' state is Stopped.
        ''' </summary>
        Private m_thrProgressUpdateStatus As Thread
        Private m_listView As tbListView
        Private m_imageAppList As ImageList
        Private m_strAppName As String
        Private m_strAppDescription As String
        ''' <summary>
        ''' When set, WaitThreadExite follows the join with PostAction(False) and a list refresh.
        ''' </summary>
        Private m_bWaitingForThreadExit As Boolean
        ''' <summary>
        ''' File-sharing apps keyed by app id; GetAppInfo looks up the id that
        ''' m_dicFileSharingAppNames gives for m_supportedAppName.
        ''' </summary>
        Private m_dicFileSharingApps As Dictionary(Of String, FileSharingPackageInfo)
        ''' <summary>
        ''' Set by PostAction; when True under the FileSearch node, UpdateShowButtonStatus leaves
        ''' the share menu items as they are.
        ''' </summary>
        Private m_bIsUpload As Boolean
        Private m_dicFileSharingAppNames As Dictionary(Of FileSharingType, String)
        ''' <summary>
        ''' Selects both the description format in SetAppDescription and the app GetAppInfo looks
        ''' up.
        ''' </summary>
        Private m_supportedAppName As FileSharingType

#Region "UI"
#End Region

        ''' <summary>
        ''' Join is skipped when the thread is Nothing or already Stopped; a Join that throws, such
        ''' as on an unstarted thread, is passed to ShowException.
        ''' </summary>
        Private Sub WaitThreadExite()
            Try
                If m_thrProgressUpdateStatus IsNot Nothing Then
                    If m_thrProgressUpdateStatus.ThreadState <> Threading.ThreadState.Stopped Then
                        m_thrProgressUpdateStatus.Join()
                    End If
                End If
                ' Pumps pending window messages so queued UI updates are drawn before the final
                ' status is written.
                Application.DoEvents()
                If m_bWaitingForThreadExit Then
                    Call PostAction(False)
                    m_listView.Refresh()
                End If
            Catch exp As System.Exception
                Call ShowException(exp)
            End Try
        End Sub

        Private Delegate Sub PostActionHandler(ByVal bUploadToFileSharing As Boolean)
        Private Sub PostAction(ByVal bUploadToFileSharing As Boolean)
            Dim strInfo As String = Nothing
            ' Recorded before the thread check, so the field is set on both the worker pass and
            ' the UI pass.
            m_bIsUpload = bUploadToFileSharing

            Try
                ' From a worker thread the call is marshalled with Invoke, which waits for the UI
                ' thread to finish it, and this pass returns.
                If Me.InvokeRequired Then
                    Dim d As New PostActionHandler(AddressOf PostAction)
                    Me.Invoke(d, bUploadToFileSharing)
                    Return
                End If

                ' Only the FileSearch node shows this summary; other node types keep their status
                ' text.
                If mTreeNodeType <> TreeNodeType.FileSearch Then
                    Return
                End If

                strInfo = ""
                If bUploadToFileSharing Then
                    strInfo = Language.GetString("") & m_strAppName
                Else
                    strInfo = Language.GetString("") & m_strAppName
                End If
                ' The item count is read after marshalling, on the UI thread, so it matches the
                ' list at that moment.
                strInfo &= String.Format("", String.Format(Language.GetString(""), m_listView.Items.Count))
                SetStatusText(strInfo)
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' The first Select sets a default only for its single case; any other strType keeps the
        ''' previous m_strAppDescription.
        ''' </summary>
        Private Sub SetAppDescription(ByVal strType As String)
            Select Case strType
                Case ""
                    m_strAppDescription = Language.GetString("")
            End Select

            ' Only the Document node replaces it: Music, Video and Picture embed GetTargetName,
            ' while Book, Document and Ringtone embed GetAppInfo's file filter.
            If mTreeNodeType = TreeNodeType.Document Then
                Select Case m_supportedAppName
                    Case FileSharingType.Music
                        m_strAppDescription = String.Format(Language.GetString(""), "", CStr(GetTargetName()))
                    Case FileSharingType.Video
                        m_strAppDescription = String.Format(Language.GetString(""), "", CStr(GetTargetName()))
                    Case FileSharingType.Book
                        m_strAppDescription = String.Format(Language.GetString(""), "", CStr(GetAppInfo()))
                    Case FileSharingType.Document
                        m_strAppDescription = String.Format(Language.GetString(""), "", GetAppInfo())
                    Case FileSharingType.Picture
                        m_strAppDescription = String.Format(Language.GetString(""), "", GetTargetName())
                    Case FileSharingType.Ringtone
                        m_strAppDescription = String.Format(Language.GetString(""), Language.GetString(""), GetAppInfo())
                    Case FileSharingType.Other
                        ' Called only for its side effects, loading the icon and the pic_Review
                        ' preview, since Other uses fixed text.
                        Call GetAppInfo()
                        m_strAppDescription = Language.GetString("")
                End Select
            End If

            lblAppDescription.Text = m_strAppDescription
        End Sub

        ''' <summary>
        ''' Returns the file filter of the app serving m_supportedAppName, loading its icon from the
        ''' device on first use.
        ''' </summary>
        Private Function GetAppInfo() As Object
            Dim strAppDescription As String = Nothing
            Dim appInfo As FileSharingPackageInfo = Nothing
            Dim img As Image = Nothing

            strAppDescription = ""
            ' Without both dictionaries the lookup is skipped and the filter comes from the
            ' sharing type alone.
            If m_dicFileSharingAppNames IsNot Nothing AndAlso m_dicFileSharingApps IsNot Nothing Then

                ' The Dictionary indexer throws KeyNotFoundException when m_supportedAppName has
                ' no entry.
                Dim strFileSharingAppId As String = m_dicFileSharingAppNames(m_supportedAppName)

                If m_dicFileSharingApps.ContainsKey(strFileSharingAppId) Then
                    appInfo = m_dicFileSharingApps(strFileSharingAppId)
                    If appInfo IsNot Nothing AndAlso m_supportedAppName <> FileSharingType.Unknown Then
                        ' The icon is fetched once, then cached on appInfo and in m_imageAppList
                        ' under the app identifier; ContainsKey avoids adding the same key twice.
                        If appInfo.AppIcon Is Nothing Then
                            img = iPhoneDeviceHelper.GetDevicePNGData(mDevice, appInfo.AppIdentifier, appInfo.AppPath)
                            If img IsNot Nothing Then
                                appInfo.AppIcon = img
                                If Not m_imageAppList.Images.ContainsKey(appInfo.AppIdentifier) Then
                                    m_imageAppList.Images.Add(appInfo.AppIdentifier, img)
                                End If
                            End If
                        End If
                        pic_Review.Image = Welmero.CoreFoundation.Utility.GetThumbnail(appInfo.AppIconOriginal, pic_Review.Size)
                        strAppDescription = GetFsAppFileFilter(appInfo)
                    End If
                End If
            End If

            ' Falls back when the app is absent, the type is Unknown, or the app's own filter came
            ' back empty.
            If strAppDescription = String.Empty Then
                strAppDescription = GetFsAppFileFilter(m_supportedAppName)
            End If

            Return strAppDescription
        End Function

        Delegate Sub ShowProgressHandler(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As ProgressAction)
        ''' <summary>
        ''' Sets the bar to longFinish as a percentage of longTotal, then updates labels according
        ''' to action.
        ''' </summary>
        Protected Overrides Sub ShowProgress(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As ProgressAction)

            If Me.InvokeRequired Then
                Dim d As New ShowProgressHandler(AddressOf ShowProgress)
                Me.Invoke(d, strFile, longFinish, longTotal, action)
                Return
            End If

            ' For 30 of 120, 30*100/120 gives the Double 25 and CInt gives 25; a zero total would
            ' yield Infinity and make CInt throw OverflowException, so totals of 0 or less show 0.
            If longTotal > 0 Then
                pbarShowProgress.SetProgressNoText(CInt(longFinish * 100 / longTotal))
            Else
                pbarShowProgress.SetProgressNoText(0)
            End If

            Select Case action
                Case ProgressAction.BeginProgress
                    pbarShowProgress.isFinish = False
                    pbarShowProgress.Visible = True
                    ' The label is chosen by mIsUpload, not by this file's m_bIsUpload.
                    If mIsUpload Then
                        lblCurrentFile.Text = Language.GetString("")
                    Else
                        lblCurrentFile.Text = Language.GetString("")
                    End If

                Case ProgressAction.SetTotalRate
                    pbarShowProgress.isFinish = False
                    pbarShowProgress.ShowText = True
                    If mIsUpload Then
                        lblStatus.Text = String.Format(Language.GetString(""), Language.GetString(""), strFile)
                    Else
                        lblCurrentFile.Text = String.Format(Language.GetString(""), Language.GetString(""), strFile)
                    End If

                Case ProgressAction.ChangeFileUpdate
                    pbarShowProgress.isFinish = False
                    lblStatus.Text = strFile

                Case ProgressAction.BeginOneFile
                    pbarShowProgress.isFinish = False
                    pbarShowProgress.ShowText = False
                    lblStatus.Text = Language.GetString("") & strFile

                Case ProgressAction.FinalMessage
                    pnlStatus.Visible = True
                    lblStatus.Text = strFile

                Case ProgressAction.FinishOneFile, ProgressAction.Scan
                    pbarShowProgress.ShowText = False
                    lblCurrentFile.Text = strFile

            End Select

            ' Pumps messages so the bar and labels repaint while the UI thread stays busy.
            Application.DoEvents()

        End Sub

        Delegate Sub UpdateShowButtonStatusHandler(ByVal strPath As String)
        ''' <summary>
        ''' After marshalling, the first matching condition decides which share item is hidden and
        ''' ends the method.
        ''' </summary>
        Public Sub UpdateShowButtonStatus(ByVal strPath As String)
            If Me.InvokeRequired Then
                Dim d As New UpdateShowButtonStatusHandler(AddressOf UpdateShowButtonStatus)
                Me.Invoke(d, strPath)
                Return
            End If

            If mTreeNodeType = TreeNodeType.FileSearch AndAlso m_bIsUpload Then
                Return
            End If

            ' A path that CheckAppSharingFileCanShare accepts leaves both menu items untouched.
            If CheckAppSharingFileCanShare(strPath) Then
                Return
            ElseIf IsPackageFile(strPath.ToLower) Then
                tsmiShareToWeiBo.Visible = False
                Return
            ElseIf mTreeNodeType = TreeNodeType.PxlInstall AndAlso mListView.Items.Count = 0 Then
                tsmiShareToWeiBo.Visible = False
                Return
            ElseIf CheckShareCondition() Then
                tsmiShare.Visible = False
            Else
                tsmiShareToWeiBo.Visible = False
            End If

        End Sub

        ''' <summary>
        ''' Shows the path of each deleted file and hands the form's mCancel back to the sender.
        ''' </summary>
        Private Sub RemoveFinishDeleteItems(ByVal eventArgs As FileDeleteEventArgs)

            If InvokeRequired Then
                Dim d As New FileDeleteHandler(AddressOf RemoveFinishDeleteItems)
                Invoke(d, eventArgs)
                Return
            End If

            lblCurrentFile.Text = String.Format(Language.GetString(""), eventArgs.FilePath)

            ' Because Invoke waits, the worker sees Cancel already set when its call returns.
            eventArgs.Cancel = mCancel
            Application.DoEvents()

        End Sub

    End Class
End Namespace
