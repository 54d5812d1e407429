' Routes navigation requests to the main form's menu, forwards service-container calls and reacts
' to download-manager events. Navigation finds the radio button in mListRadioButtons whose
' AccessibleName matches an action name and checks it. GotoItemLocal also finds the matching child
' form in pnlFormContainer and passes the action on to it. Download handlers re-enter themselves
' on the UI thread through Invoke, then refresh the download button and may show a tip.
' mActionFunc is shared by the Action property and the Goto methods.
Imports System.IO
Imports System.Timers
Imports System.Web
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports quameVik.Setting
Imports System.ComponentModel.Design
Imports PkgInstaller
Imports quameVik.Android
Imports quameVik.Android.ADB

Namespace quameVik
Partial Public Class MainForm
    Inherits tbBaseGuiForm
    Implements IApplication

    ''' <summary>
    ''' Function for set Label text
    ''' </summary>
    ''' <param name="func"></param>
    ''' <param name="strText"></param>
    ''' <remarks></remarks>
    Public Sub SetLabelText(ByVal func As FunctionKey, ByVal strText As String) Implements IApplication.SetLabelText
        ' The info tip shows the text only when no function is current or the caller is the
        ' current one; otherwise the text is only stored.
        If mCurrentFunctionKey = FunctionKey.None OrElse mCurrentFunctionKey = func Then
            UpdateInfoTip(strText)
        End If
        If func <> FunctionKey.None Then
            ' The text is stored in mDictFunctionName whether or not it was shown;
            ' FunctionKey.None is never stored.
            mDictFunctionName(func) = strText
        End If
    End Sub
#Region "Service method"
    ''' <summary>
    ''' Each service member below passes its arguments unchanged to mServiceContainer.
    ''' </summary>
    Public Sub AddService(ByVal serviceType As System.Type, ByVal serviceInstance As Object) Implements IServiceContainer.AddService
        mServiceContainer.AddService(serviceType, serviceInstance)
    End Sub
    Public Sub AddService(ByVal serviceType As System.Type, ByVal serviceInstance As Object, ByVal promote As Boolean) Implements IServiceContainer.AddService
        mServiceContainer.AddService(serviceType, serviceInstance, promote)
    End Sub
    Public Sub AddService(ByVal serviceType As System.Type, ByVal callback As System.ComponentModel.Design.ServiceCreatorCallback) Implements IServiceContainer.AddService
        mServiceContainer.AddService(serviceType, callback)
    End Sub
    Public Sub AddService(ByVal serviceType As System.Type, ByVal callback As System.ComponentModel.Design.ServiceCreatorCallback, ByVal promote As Boolean) Implements IServiceContainer.AddService
        mServiceContainer.AddService(serviceType, callback, promote)
    End Sub
    Public Sub RemoveService(ByVal serviceType As System.Type) Implements IServiceContainer.RemoveService
        mServiceContainer.RemoveService(serviceType)
    End Sub
    Public Sub RemoveService(ByVal serviceType As System.Type, ByVal promote As Boolean) Implements IServiceContainer.RemoveService
        mServiceContainer.RemoveService(serviceType, promote)
    End Sub
    Public Function GetService(ByVal serviceType As System.Type) As Object Implements System.IServiceProvider.GetService
        Return mServiceContainer.GetService(serviceType)
    End Function
    Public ReadOnly Property Language() As LanguageInterface Implements IApplication.Language
        Get
            Return MyBase.Language
        End Get
    End Property
    ''' <summary>
    ''' Shadows hides any inherited member of the same name, so this event is reached only through a
    ''' MainForm reference.
    ''' </summary>
    Public Shadows Event MainFormClosing As FormClosingEventHandler
    Public Property Action As ActionFuncType Implements IApplication.Action
        Get
            Return mActionFunc
        End Get
        Set(ByVal value As ActionFuncType)
            mActionFunc = value
        End Set
    End Property

#End Region
    Public Sub GotoWelcome(ByVal frmTag As Object) Implements IApplication.GotoWelcome
        For Each rdo As tbRadioButton In mListRadioButtons
            If rdo.IsWelcome Then
                Try
                    ' With throwOnError True, a button whose Name is not a loadable type name
                    ' throws, and the Catch skips that button. A Nothing frmTag also throws below
                    ' and is skipped, so nothing gets selected.
                    Dim typeWelcomeForm As Type = Type.GetType(rdo.Name, True, False)

                    ' A welcome button matches when its AccessibleName equals the tag's runtime
                    ' full type name.
                    If frmTag.GetType().FullName <> rdo.AccessibleName Then
                        Continue For
                    End If
                    ' The first matching button is checked and the search stops.
                    CType(rdo, RadioButton).Checked = True
                    Exit Sub
                Catch ex As Exception
                    Continue For
                End Try
            End If
        Next
    End Sub
    Public Sub GotoItem(ByVal actType As ActionFuncType) Implements IApplication.GotoItem
        ' mActionFunc is updated even when no button matches the action.
        mActionFunc = actType
        ' Enum ToString gives the member name, for example ActionFuncType.Site gives "Site", which
        ' is compared with AccessibleName.
        Dim strTag As String = actType.ToString()
        For Each rdoMenuType As tbRadioButton In mListRadioButtons
            If rdoMenuType.AccessibleName = strTag Then
                CType(rdoMenuType, RadioButton).Checked = True
                Return
            End If
        Next
    End Sub

    Public Sub GotoItemLocal(ByVal actType As ActionFuncType) Implements IApplication.GotoItemLocal
        Dim frm As frmDeviceBase
        mActionFunc = actType
        Dim rdo As tbRadioButton = Nothing
        Dim strActionTag As String = actType.ToString()
        For Each rdoMenuType As tbRadioButton In mListRadioButtons
            ' AssistiveTouch also accepts the VirtualHome button. Whichever of the two comes first
            ' in the list is selected. Or evaluates both sides, which is harmless here.
            If rdoMenuType.AccessibleName = strActionTag Or (strActionTag = ActionFuncType.AssistiveTouch.ToString() AndAlso rdoMenuType.AccessibleName = ActionFuncType.VirtualHome.ToString()) Then
                rdo = rdoMenuType
                CType(rdoMenuType, RadioButton).Checked = True
                Exit For
            End If
        Next
        frm = Nothing
        If rdo IsNot Nothing Then
            For Each fr As Control In pnlFormContainer.Controls
                ' The hosted form must have the button's Name as its full type name and hold the
                ' very same Tag object (reference comparison with Is).
                If TypeOf fr Is Form AndAlso (fr.GetType().FullName = rdo.Name) AndAlso rdo.Tag Is fr.Tag Then
                    Try
                        ' If the form does not derive from frmDeviceBase, the failed cast is
                        ' swallowed, frm stays Nothing and the search still ends.
                        frm = CType(fr, frmDeviceBase)
                    Catch ex As Exception
                    End Try
                    Exit For
                End If
            Next
        End If

        If frm IsNot Nothing Then
            ' The child form receives the action so it can select its own sub-item.
            frm.GotoItem(actType)
        End If

        ' A minimized window is shown, restored to Normal and activated; other states are left as
        ' they are.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            Me.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Goto spec site, like support or store 
    ''' </summary>
    ''' <param name="strSiteName">support or store</param>
    ''' <param name="strUrl">pre site url</param>
    ''' <remarks></remarks>
    Public Sub GotoSite(ByVal strSiteName As String, Optional ByVal strUrl As String = "") Implements IApplication.GotoSite

        Dim actType As String = ActionFuncType.Site.ToString()

        For Each rdoMenuType As tbRadioButton In mListRadioButtons
            If rdoMenuType.AccessibleName = actType Then
                CType(rdoMenuType, RadioButton).Checked = True
                ' DoEvents lets queued window messages from the selection be processed before
                ' Application.OpenForms is searched.
                Application.DoEvents()
                Exit For
            End If
        Next

        Try
            For Each wnd As Form In Application.OpenForms
                ' Only a site form bound to the same mDevice reference receives the site request;
                ' exceptions from the search are ignored.
                If TypeOf wnd Is frmSite AndAlso DirectCast(wnd, frmSite).mDevice Is Me.mDevice Then

                    Dim ifrmSite = DirectCast(wnd, frmSite)
                    ifrmSite.SelectSite(strSiteName, strUrl)
                    Exit For

                End If
            Next
        Catch ex As Exception
        End Try

        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        ' Activation happens whether or not a site form was found.
        CType(Me, Form).Activate()
    End Sub

    Private Sub OnDownloadTaskAdd(ByVal item As MultiThreadDownloadItem)
        ' Invoke runs the same handler synchronously on the UI thread, blocking the calling thread
        ' until it finishes.
        If Me.InvokeRequired Then
            Me.Invoke(New TaskChangedHandler(AddressOf OnDownloadTaskAdd), New Object() {item})
        Else
            ' Additions of other resource classes do nothing here, not even a button refresh.
            If item.ItemInfo.[Class] = ResourceClass.Software OrElse item.ItemInfo.[Class] = ResourceClass.Wallpaper OrElse item.ItemInfo.[Class] = ResourceClass.Music Then
                ' The tip text is the language lookup with every occurrence of the second key
                ' string removed.
                ShowDownloadTip(item.ItemInfo.Name, MyBase.Language.GetString("Download.String1").Replace("Download.String2", ""))
                UpdateDownloadButton()
            End If
        End If
    End Sub

    Private Sub OnDownloadTaskDelete(ByVal item As MultiThreadDownloadItem)
        If Me.InvokeRequired Then
            Me.Invoke(New TaskChangedHandler(AddressOf OnDownloadTaskDelete), New Object() {item})
        Else
            UpdateDownloadButton()
        End If
    End Sub

    Private Sub OnDownloadItemCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadCompletedHandler(AddressOf OnDownloadItemCompleted), New Object() {sender, e})
        Else
            Dim item As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
            ' Ringtone passes this check, but only completed Software, Wallpaper and Ringtone
            ' items raise a tip; Music never does.
            If item.ItemInfo.[Class] = ResourceClass.Software OrElse item.ItemInfo.[Class] = ResourceClass.Wallpaper OrElse item.ItemInfo.[Class] = ResourceClass.Music OrElse item.ItemInfo.[Class] = ResourceClass.Ringtone Then
                If item.ItemInfo.Status = TaskState.Completed AndAlso item.ItemInfo.[Class] <> ResourceClass.Music Then
                    ShowDownloadTip(Path.GetFileName(e.FilePath), MyBase.Language.GetString("Download.String3"))
                End If
            End If
            ' The button is refreshed after every completion, whatever the class.
            UpdateDownloadButton()
        End If
    End Sub

    Private Sub OnDownloadTaskStart(ByVal item As MultiThreadDownloadItem)
        If Me.InvokeRequired Then
            Me.Invoke(New TaskChangedHandler(AddressOf OnDownloadTaskStart), New Object() {item})
        Else
            UpdateDownloadButton()
        End If
    End Sub

    Private Sub UpdateDownloadButton()
        ' The icon switches to the downloading image while the manager reports at least one active
        ' download.
        If mDownloadManager.GetDownloadingCount() > 0 Then
            btnDownload.tbIconImage = My.Resources.btn_downloading
        Else
            btnDownload.tbIconImage = My.Resources.btn_download
        End If

        Dim intCount As Integer = mDownloadManager.GetDownloadingCount()
        If intCount > 0 Then
            btnDownload.Text = MyBase.Language.GetString("Download.String4") & String.Format("Download.String5", intCount)
        Else
            btnDownload.Text = MyBase.Language.GetString("Download.String6")
        End If

        ' The button is kept 13 px from the right edge at y = 3; for a width of 800 and a button
        ' width of 100, x is 687. Forms 400 px wide or narrower keep the current location.
        If Me.Width > 400 Then
            btnDownload.Location = New Point(Me.Width - btnDownload.Width - 13, 3)
        End If
    End Sub

    Private Sub ShowDownloadTip(ByVal strTitle As String, ByVal strText As String)
        ' Any active tip is closed first, so a new tip does not stack on an old one.
        If Form.ActiveForm IsNot Nothing AndAlso TypeOf Form.ActiveForm Is frmTip Then
            Form.ActiveForm.Close()
        End If

        ' After that close, ActiveForm is read again. A tip is owned by the main form when it is
        ' active, is suppressed while an image viewer is active, and otherwise appears without an
        ' owner only if ProcForm allows it.
        If Form.ActiveForm Is Me Then
            frmTip.ShowTip(strTitle, strText, Me)
        Else
            If Form.ActiveForm IsNot Nothing AndAlso TypeOf Form.ActiveForm Is tbImageViewForm Then
                Return
            End If
            If ProcForm.Instance().CanShowTip Then
                frmTip.ShowTip(strTitle, strText, Nothing)
            End If
        End If
    End Sub

End Class

End Namespace
