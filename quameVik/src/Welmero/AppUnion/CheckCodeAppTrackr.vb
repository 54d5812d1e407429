' Shows a dialog that loads a download page, displays the verification image scraped from it,
' posts the code the user types and, if the reply contains a file address, passes a download task
' to the plugin download manager. Network work runs on two BackgroundWorkers: bgwGetCheckCode runs
' DownloadCheckCode and bgwComfirm runs PostCheckCode, and each completion handler updates the
' controls on the UI thread. The two phases share fields: the fetch leaves postUrl and a postData
' template with a {0} slot, and the post fills that slot and sets downloadUrl and referenceUrl. A
' failed post starts a new fetch, so each attempt submits form values from a freshly loaded page.
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Public Class CheckCodeAppTrackr
    Inherits tbBaseGuiForm

    Private app As Components.IApplication
    Private pluginDownloadManager As IPluginDownloadManager
    Private pageUrl As String
    Private checkCodeUrl As String
    ''' <summary>
    ''' Holds the form body with an unfilled {0} slot for the typed code after a fetch, and the
    ''' filled body after a post.
    ''' </summary>
    Private postData As String
    Private referenceUrl As String
    ''' <summary>
    ''' Set by PostCheckCode; a non-empty value is the only sign of success that ConfirmCompleted
    ''' checks.
    ''' </summary>
    Private downloadUrl As String
    Private postUrl As String
    Private urlId As String
    ''' <summary>
    ''' 下载使用的资源信息，包含下载地址，保存路径等
    ''' </summary>
    ''' <remarks></remarks>
    Private downloadItemInfo As MultiThreadDownloadItemInfo

    Private savePath As String
    Private hideStartAfterDownload As Boolean
    Private checkCodeImage As System.Drawing.Image
    Private checkCodeImagePath As String


#Region " 重载函数 "

    ''' <summary>
    ''' The check-code dialog of a download page (pageUrl) that gives its file only after a code
    ''' is typed: the task info is filled with the address the page gives, and the package is
    ''' installed on the device deviceId (none: "") when it has been fetched.
    ''' </summary>
    Public Sub New(ByVal application As Components.IApplication, ByVal pageUrl As String, ByVal info As MultiThreadDownloadItemInfo, ByVal deviceId As String, ByVal urlId As String)
        InitializeComponent()
        Me.app = application
        Me.Language = application.Language
        Me.pageUrl = pageUrl
        Me.downloadItemInfo = info
        ' The deviceId argument is kept in savePath and later passed as the second argument of
        ' NewTask; it is not the folder written to downloadItemInfo.SavePath.
        Me.savePath = deviceId
        Me.urlId = urlId
    End Sub

    Protected Overrides Sub SetInterface()

        MyBase.SetInterface()

        Me.lblError.Text = Language.GetString("error_input")
        Me.lblCheckCode.Text = Language.GetString("app.getCheckCode") & Language.GetString("app.comfirmInput")
        Me.lblRefresh.Text = Language.GetString("app.refreshCheckCode")
        Me.lblInfoCheckCode.Text = Language.GetString("app.inputComfirmCode")
        Me.lblInfo.Text = Language.GetString("")
        Me.lblInfoConfirm.Text = Language.GetString("app.comfirmCode")
        Me.btnOK.tbText = Language.GetString("app.OK")
        Me.btnCancel.tbText = Language.GetString("")
        Me.Text = Language.GetString("app.inputCheckCode")

    End Sub

    Protected Overrides Sub InitControls()

        MyBase.InitControls()
        ' Resolved here rather than in the constructor, and used only by StartDownload.
        pluginDownloadManager = CType(app.GetService(GetType(IPluginDownloadManager)), IPluginDownloadManager)

        Me.lblInfoCheckCode.Visible = False
        Me.lblInfoConfirm.Visible = False
        picError.Visible = False
        Me.lblError.Visible = False

        ' pageUrl must be unescaped before the first fetch, because the worker reads it.
        Me.InitPageUrl()
        Me.GetCheckCode()

    End Sub

    Private Sub GetCheckCode()

        picCheckCode.Visible = False
        lblRefresh.Text = Language.GetString("app.reSend")
        Me.lblInfoCheckCode.Text = Language.GetString("")
        Me.lblInfoCheckCode.Visible = True
        ' The shown image is the same object as checkCodeImage, so it is detached before disposal
        ' and both references are cleared; the temp file of the previous image is removed as well.
        Dim oldImage As System.Drawing.Image = Me.picCheckCode.Image
        Me.picCheckCode.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        If Me.checkCodeImagePath IsNot Nothing Then System.IO.File.Delete(Me.checkCodeImagePath)
        Me.checkCodeImagePath = Nothing
        Me.checkCodeImage = Nothing

        ' Input stays disabled until ShowCheckCode runs from the worker's completion handler.
        Me.txtInput.Enabled = False
        Me.btnOK.Enabled = False

        bgwGetCheckCode.RunWorkerAsync()

    End Sub

    Private Sub ShowCheckCode()

        ' A Nothing image means the fetch or image download failed, including when
        ' DownloadCheckCode threw and the exception was logged.
        If Me.picCheckCode.Image IsNot Nothing Then

            Me.picCheckCode.Visible = True
            Me.lblInfoCheckCode.Visible = False
            lblRefresh.Text = Language.GetString("app.refreshCheckCode")

        Else

            Me.lblInfoCheckCode.Text = Language.GetString("app.getCheckCodeFaild")

        End If

        Me.txtInput.Enabled = True
        Me.btnOK.Enabled = True
        Me.txtInput.Focus()

    End Sub

    Private Sub Confirm()

        Me.txtInput.Enabled = False
        Me.btnOK.Enabled = False

        lblInfoConfirm.Text = Language.GetString("app.processing")
        Me.lblInfoConfirm.Visible = True
        Me.lblError.Visible = False
        Me.picError.Visible = False

        bgwComfirm.RunWorkerAsync()

    End Sub

    Private Sub ConfirmCompleted()

        Me.txtInput.Enabled = True
        Me.btnOK.Enabled = True

        Me.lblInfoConfirm.Visible = False

        ' When the post produced no address, the user is shown an error and given a new code.
        If Not String.IsNullOrEmpty(Me.downloadUrl) Then

            Me.lblInfoConfirm.Visible = False
            Me.downloadItemInfo.IsSingleThread = True
            Me.StartDownload()
            Me.Close()

        Else

            Me.picError.Visible = True
            Me.lblError.Visible = True
            ' The filled postData no longer contains {0}, so PostCheckCode would return at once;
            ' fetching again rebuilds the template and image from a new page.
            Me.lblRefresh_Click(Nothing, Nothing)
            Me.txtInput.Focus()

        End If

    End Sub

    Private Sub DownloadCheckCode()

        Dim dt As DataTable
        Dim requestStr As String
        Dim pattern As String
        Dim httpHelper As Welmero.CoreFoundation.Http
        Dim imagePath As String

        requestStr = HtmlHelper.getContentString(pageUrl, System.Text.Encoding.UTF8)
        ' The five hidden fields must appear in this order in the page; a page missing any of them
        ' gives no match, leaving the image Nothing.
        pattern = "id=""SAVEURL""\s+value=""(?<SAVEURL>[^""]*)"".*?id=""SESSIONID""\s+value=""(?<SESSIONID>[^""]*)"".*?id=""__VIEWSTATE""\s+value=""(?<__VIEWSTATE>[^""]*)"".*?id=""__EVENTVALIDATION""\s+value=""(?<__EVENTVALIDATION>[^""]*)"".*?id=""checkcode_url""\s+src=""(?<checkcode_url>[^""]*)"""
        dt = HtmlHelper.GetMatchStrings(requestStr, {pattern}, {"SAVEURL", "checkcode_url", "SESSIONID", "__VIEWSTATE", "__EVENTVALIDATION"})

        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

            Me.checkCodeUrl = System.Web.HttpUtility.HtmlDecode(dt.Rows(0)("checkcode_url").ToString())
            imagePath = Welmero.CoreFoundation.Folder.TempFolder & Guid.NewGuid().ToString("N")
            Me.checkCodeImagePath = imagePath

            httpHelper = New Welmero.CoreFoundation.Http()
            ' Only a non-empty download result produces an image and a post template.
            If httpHelper.DownLoadFile(Me.checkCodeUrl, imagePath, False, False).Length > 0 Then

                Me.checkCodeImage = Common.ImageFromFile(imagePath)

                ' The submit goes to the session id scraped from the same page as the image.
                ' The form's address is relative to the page.
                Me.postUrl = New Uri(New Uri(pageUrl), "CheckCodeCreate.aspx?sessionid=" & dt.Rows(0)("SESSIONID").ToString()).ToString()
                ' With "&" as {0} and the doubled braces kept as a literal, this yields
                ' "checkcode={0}&SAVEURL=…&__VIEWSTATE=…&__EVENTVALIDATION=…", whose {0} is filled
                ' later with the typed code. For example, a page at …/dir/page.aspx makes postUrl
                ' …/dir/CheckCodeCreate.aspx?sessionid=S.
                Me.postData = String.Format("checkcode={{0}}{0}SAVEURL={1}{0}__VIEWSTATE={2}{0}__EVENTVALIDATION={3}", "&", System.Web.HttpUtility.UrlEncode(System.Web.HttpUtility.HtmlDecode(dt.Rows(0)("SAVEURL").ToString())), System.Web.HttpUtility.UrlEncode(dt.Rows(0)("__VIEWSTATE").ToString().Trim()), System.Web.HttpUtility.UrlEncode(dt.Rows(0)("__EVENTVALIDATION").ToString().Trim()))

            End If
        End If

    End Sub

    Private Sub PostCheckCode()

        Dim dt As DataTable
        Dim pattern As String
        Dim requestStr As String
        Dim url As String

        ' The template always starts with "checkcode=", so a usable slot sits at index 10; an
        ' empty body or one already filled makes the post skip.
        If Me.postData = String.Empty OrElse Me.postData.IndexOf("{0}") <= 0 Then
            Return
        End If

        Me.postData = String.Format(Me.postData, Me.txtInput.Text.Trim())
        requestStr = HtmlHelper.PostData(Me.postUrl, Me.postData)

        ' Takes the text between a ">" and the next "<" that starts with "url=". Only the first
        ' match is used, and its value is URL-decoded into downloadUrl.
        pattern = ">url=(?<url>[^<]+)<"
        dt = HtmlHelper.GetMatchStrings(requestStr, {pattern}, {"url"})

        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

            url = dt.Rows(0)("url").ToString().Trim()
            ' The post address becomes the referer of the download task.
            Me.referenceUrl = Me.postUrl
            Me.downloadUrl = System.Web.HttpUtility.UrlDecode(url)

        Else

            Me.referenceUrl = ""
            Me.downloadUrl = ""

        End If

    End Sub

    Private Sub InitPageUrl()

        ' Only the &amp; entity is decoded, so "a?x=1&amp;y=2" becomes "a?x=1&y=2".
        Me.pageUrl = Me.pageUrl.Replace("&amp;", "&")

    End Sub

    Private Sub StartDownload()

        ' An empty name takes the last segment of the address, so ".../files/setup.exe" gives
        ' "setup.exe".
        If Me.downloadItemInfo.Name.Length = 0 Then
            Me.downloadItemInfo.Name = System.IO.Path.GetFileName(Me.downloadUrl)
        End If

        Me.downloadItemInfo.SavePath = IniSettingCommon.GetDownloadSoftFolder()
        Me.downloadItemInfo.Type = ResourceType.PC
        Me.downloadItemInfo.Class = ResourceClass.Software
        Me.downloadItemInfo.Url = Me.downloadUrl
        Me.downloadItemInfo.UrlId = Me.urlId
        ' Both ids receive the same urlId value.
        Me.downloadItemInfo.LoadId = Me.urlId
        Me.downloadItemInfo.ReferenceUrl = Me.referenceUrl

        Me.pluginDownloadManager.NewTask(Me.downloadItemInfo, Me.savePath, Me.hideStartAfterDownload)

    End Sub

    ''' <summary>
    ''' 刷新校验码按钮事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lblRefresh_Click(sender As Object, e As EventArgs) Handles lblRefresh.Click

        txtInput.Text = ""

        ' CancelAsync only raises a flag that DoWork does not check, so the loop waits for the
        ' running fetch to end; otherwise RunWorkerAsync in GetCheckCode would throw on a busy
        ' worker.
        If bgwGetCheckCode.IsBusy Then

            Me.bgwGetCheckCode.CancelAsync()

            While bgwGetCheckCode.IsBusy

                Utility.WaitSeconds(0.1)

            End While

        End If

        Call GetCheckCode()

    End Sub

    Private Sub bgwGetCheckCode_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwGetCheckCode.DoWork

        Try

            ' Exceptions are logged and swallowed, so the completion handler still runs and shows
            ' the failure text.
            Call DownloadCheckCode()
        Catch ex As Exception

            Common.Log("刷新校验码失败. 原因:" & ex.ToString)
        End Try

    End Sub

    Private Sub bgwGetCheckCode_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwGetCheckCode.RunWorkerCompleted

        ' Runs on the UI thread, so the image fetched on the worker thread is assigned here.
        Me.picCheckCode.Image = Me.checkCodeImage
        Me.ShowCheckCode()

    End Sub

    Private Sub bgwComfirm_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwComfirm.DoWork

        Try

            Call PostCheckCode()
        Catch ex As Exception
            Common.Log("验证校验码失败. 原因:" & ex.ToString)
        End Try

    End Sub

    Private Sub bgwComfirm_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwComfirm.RunWorkerCompleted
        ' Runs on the UI thread even when PostCheckCode threw, since that exception was logged in
        ' DoWork.
        Call ConfirmCompleted()
    End Sub

#End Region

#Region " 事件函数 "

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' Closing here starts no download task.
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Call Me.Confirm()

    End Sub

    Private Sub txtInput_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInput.KeyDown

        ' Enter submits like OK; while input is disabled the box cannot have focus, so no second
        ' post starts during one in progress.
        If e.KeyCode = Keys.Enter Then

            Me.Confirm()

        End If

    End Sub

#End Region

End Class
End Namespace
