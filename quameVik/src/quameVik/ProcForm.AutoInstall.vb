Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports PkgInstaller
Imports System.Web

Namespace quameVik
Partial Public Class ProcForm
    Inherits tbBaseGuiForm

    Private mCloseForStartPage As Boolean

#Region " 自动安装的事件处理 "

    ''' <summary>
    ''' 处理自动安装的消息
    ''' </summary>
    ''' <param name="strArgs">消息参数</param>
    ''' <remarks></remarks>
    Public Sub ProcessAutoInstallArgs(ByVal strArgs As String, Optional ByVal isFormAtStartup As Boolean = False)
        Dim strFileUrl As String = ""
        Dim strPageUrl As String = ""
        Try
            Dim strQuery As String = "query/"
            Dim strSecondArgMode As String

            strSecondArgMode = Utility.GetParamValueFromQuery("a", strArgs, strQuery).ToLower.Trim

            If (strSecondArgMode = "find_resource") Then
                strFileUrl = Utility.GetParamValueFromQuery("resource_url", strArgs, strQuery)
                If strFileUrl.Length > 0 AndAlso strFileUrl.ToLower().Contains("<resource-filter>") Then
                    DownloadApp(strFileUrl, "", "")
                Else
                    OpenDefaultSite()
                End If
                Exit Sub
            End If

            If (strSecondArgMode = "<action-list>") Then
                HandleListAction(strArgs, strQuery)
                Exit Sub
            End If

            If (strSecondArgMode = "<action-decrypt>") Then
                HandleDecryptAction(strArgs, strQuery)
                Exit Sub
            End If

            If (strSecondArgMode = "<action-analyse>") Then
                HandleAnalyseAction(strArgs, strQuery)
                Exit Sub
            End If

            strPageUrl = Utility.GetParamValueFromQuery("pgurl", strArgs, strQuery)
            ProcessPageUrl(strPageUrl, isFormAtStartup)
        Catch ex As Exception
            Common.LogException(ex.ToString(), "<log-tag>")
        End Try
    End Sub

    Private Sub HandleListAction(ByVal strArgs As String, ByVal strQuery As String)
        Dim strPageUrl As String = ""
        strPageUrl = Utility.GetParamValueFromQuery("pgurl", strArgs, strQuery)

        If strPageUrl.ToLower().StartsWith("<url-prefix>") Then
            Dim strPayUrl As String = Utility.GetParamValueFromQuery("payurl", strPageUrl)
            If strPayUrl.ToLower().Contains("<package-filter>") Then
                DownloadApp(strPageUrl, strPayUrl, "")
            Else
                OpenDefaultSite()
            End If
        Else
            OpenWebPage(strPageUrl)
        End If
    End Sub

    Private Sub HandleDecryptAction(ByVal strArgs As String, ByVal strQuery As String)
        Dim strContent As String = ""
        Dim strType As String = ""
        Dim strUrl As String = ""
        Dim strData As String = ""

        Dim blnQuery As Boolean = CBool(IIf(strArgs.IndexOf("<query-flag>") >= 0, False, True))
        strData = Utility.GetParamValueFromQuery("<data-param>", strArgs, strQuery, blnQuery).Replace("<old-text>", "<new-text>")

        strContent = Common.DecryptDES(strData, Utility.KeyArray(0), Utility.KeyArray(0))
        strType = Utility.GetParamValueFromQuery("<type-param>", strContent, strQuery).ToLower().Trim()
        strUrl = Utility.GetParamValueFromQuery("<url-param>", strContent, strQuery).Trim()

        If strType = "<type-download>" Then
            DownloadApp(strUrl, "", "")
        ElseIf strType = "<type-open>" Then
            OpenWebPage(strUrl)
        Else
            OpenDefaultSite()
        End If
    End Sub

    Private Sub HandleAnalyseAction(ByVal strArgs As String, ByVal strQuery As String)
        Dim pair As KeyValuePair(Of String, String)
        Dim strName As String = ""
        Dim strContent As String = ""
        Dim strData As String = ""
        Dim strUrl As String = ""
        Dim strKey As String = ""

        strKey = "<des-key>"
        Dim blnQuery As Boolean = CBool(IIf(strArgs.IndexOf("<query-flag>") >= 0, False, True))
        strData = Utility.GetParamValueFromQuery("<data-param>", strArgs, strQuery, blnQuery).Replace("<old-text>", "<new-text>")

        If strData.Length = 0 Then
            ShowFailedMessage()
            Return
        End If

        If bgwAnalyseAppSite.IsBusy Then
            Return
        End If

        strContent = Common.DecryptDES(strData, strKey, strKey)

        Dim strExtra As String = String.Format("<suffix>{0}", Utility.GetParamValueFromQuery("<extra-param>", strArgs, strQuery))
        strUrl = Utility.GetParamValueFromQuery("<url-param>", strContent, strQuery)
        strUrl = strUrl & strExtra

        strName = Utility.GetParamValueFromQuery("<name-param>", strContent, strQuery)
        If strName.Length > 0 Then
            strName = HttpUtility.UrlDecode(strName)
        End If

        pair = New KeyValuePair(Of String, String)(strUrl, strName)

        RemoveHandler bgwAnalyseAppSite.DoWork, AddressOf bgwAnalyseAppSite_DoWork
        RemoveHandler bgwAnalyseAppSite.RunWorkerCompleted, AddressOf bgwAnalyseAppSite_RunWorkerCompleted
        AddHandler bgwAnalyseAppSite.DoWork, AddressOf bgwAnalyseAppSite_DoWork
        AddHandler bgwAnalyseAppSite.RunWorkerCompleted, AddressOf bgwAnalyseAppSite_RunWorkerCompleted
        bgwAnalyseAppSite.WorkerSupportsCancellation = True
        bgwAnalyseAppSite.RunWorkerAsync(pair)
    End Sub

    Private Sub ShowFailedMessage()
        MessageBox.Show("<message>", Language.GetString("<caption-key>"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub bgwAnalyseAppSite_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim pair As KeyValuePair(Of String, String)
        Dim strContent As String = ""
        Dim strQuery As String = ""
        Dim strUrl As String = ""
        Try
            pair = CType(e.Argument, KeyValuePair(Of String, String))
            strContent = Utility.GetContentStringFromUrl(pair.Key, Encoding.UTF8, 20000).Trim()
            strQuery = "<separator>"
            strUrl = Utility.GetParamValueFromQuery("<url-param>", strContent, strQuery)

            If strUrl.Length = 0 Then
                strContent = Common.DecryptDES(strContent, "<des-key>", "<des-iv>")
                strUrl = Utility.GetParamValueFromQuery("<url-param>", strContent, strQuery)
            End If

            e.Result = New KeyValuePair(Of String, String)(strUrl, pair.Value)
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    Private Sub bgwAnalyseAppSite_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim pair As KeyValuePair(Of String, String)
        Dim strName As String = ""
        Dim strUrl As String = ""

        pair = CType(e.Result, KeyValuePair(Of String, String))
        strUrl = pair.Key
        strName = pair.Value

        If String.IsNullOrEmpty(strUrl) Then
            ShowFailedMessage()
            Return
        End If

        If strUrl.StartsWith("<url-prefix>") Then
            DownloadApp(strUrl, strName, "")
        Else
            OpenWebPage(strUrl)
        End If
    End Sub

    Private Sub DownloadApp(ByVal strUrl As String, ByVal strName As String, ByVal strParam As String)
        Dim device As MobileDeviceManager = Nothing
        Try
            Dim info As New MultiThreadDownloadItemInfo()
            With info
                .IsSingleThread = False
                .SaveFolder = IniSetting.GetDownloadSoftFolder()
                .ResourceType = ResourceType.Software
                .ResourceClass = ResourceClass.Software
                .Source = TaskSource.Web
                .Url = strUrl

                If strName.Length > 0 AndAlso Not strName.ToLower().EndsWith("<package-ext>") Then
                    strName &= "<package-ext>"
                End If
                If strName.Length = 0 Then
                    strName = Path.GetFileName(New Uri(.Url).AbsolutePath)
                End If
                .FileName = HttpUtility.UrlDecode(strName)

                If .Url.ToLower().Contains("<update-flag>") Then
                    .IsUpdate = True
                End If

                device = MobileDeviceManager.Instance()
                If device.ConnectedDevices.Count > 0 Then
                    .Identifier = device.ConnectedDevices(0).Identifier
                End If
            End With
            MultiThreadDownload.Instance().AppendItem(info)
        Catch ex As Exception
            Common.LogException(ex.ToString(), "<log-tag>")
        End Try
    End Sub

    Private Sub OpenWebPage(ByVal strUrl As String)
        Dim target As Uri = Nothing
        If Not String.IsNullOrEmpty(strUrl) AndAlso Uri.TryCreate(strUrl, UriKind.Absolute, target) AndAlso _
           (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
            Common.OpenExplorer(target.AbsoluteUri)
        Else
            OpenDefaultSite()
        End If
    End Sub

    Private Sub OpenDefaultSite()
        Common.OpenExplorer("<default-site>")
    End Sub

    Private Sub ProcessPageUrl(ByVal strPageUrl As String, ByVal blnFormAtStartup As Boolean)
        If blnFormAtStartup AndAlso String.Compare(strPageUrl, "<start-page>", True) = 0 Then
            Me.mCloseForStartPage = True
            Me.Close()
        Else
            OpenDefaultSite()
        End If
    End Sub

#End Region

    Private Sub RegisterAutoInstall()
        Try
            AutoInstallHelper.RegesterAutoInstall()
        Catch ex As Exception
            Common.LogException(ex.ToString(), "<log-tag>")
        End Try
    End Sub

    Private Sub ReleaseObject(ByRef obj As Object, Optional ByVal blnCollect As Boolean = True, Optional ByVal strMsg As String = "")
        If blnCollect Then
            obj = Nothing
            GC.Collect()
        End If
        Common.Log(strMsg)
    End Sub

    Private Sub ShowMainForm(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is MainForm Then
                frm.Show()
                If frm.WindowState = FormWindowState.Minimized Then
                    frm.WindowState = FormWindowState.Normal
                End If
                frm.Activate()
                Exit For
            End If
        Next
    End Sub

    Private Sub ShowSettingForm(ByVal sender As Object, ByVal e As EventArgs)
        Dim frm As frmSetting = Nothing
        If Common.CheckFormExist(GetType(frmSetting)) Is Nothing Then
            frm = New frmSetting(FunctionKey.None)
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        End If
    End Sub

End Class
End Namespace
