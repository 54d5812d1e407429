' Shows a dialog that resolves a 115 download address in the background and lets the user pick one
' of the results. When the form is shown, _StarAnalyse starts a thread on _DoAnalyse. That method
' calls Common.Analyse115DownloadUrl, then invokes itself on the UI thread to show one button per
' recognised result type, or a timeout or failure message. A result button stores its address in
' Url and sets IsDownload, the go-to button sets GoTo115Url, and both close the form, so the
' caller reads these properties after closing. Closing the form aborts a lookup that is still
' running.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Public Class Analyse115DownloadUrlForm
    Inherits tbBaseGuiForm

    Private Delegate Sub DoAnalyseHandler()

    ''' <summary>
    ''' strLoadId is kept only to report a timed-out address through HtmlHelper.Upload115OutTimeUrl,
    ''' and Language is copied from the application so the form's text lookups use it.
    ''' </summary>
    Public Sub New(ByVal strDownloadUrl As String, ByVal application As IApplication, ByVal strLoadId As String)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        _strDownLoadUrl = strDownloadUrl
        _application = application
        Language = _application.Language
        _blnGoTo = False
        _strLoadId = strLoadId
    End Sub

    ''' <summary>
    ''' Starts as the address passed in and is replaced by the chosen button's address, so after
    ''' closing Url returns either the original or the picked one.
    ''' </summary>
    Private _strDownLoadUrl As String = ""
    Public ReadOnly Property Url() As String
        Get
            Return _strDownLoadUrl
        End Get
    End Property
    ''' <summary>
    ''' IsDownload and GoTo115Url both stay False when the form is closed by the close or cancel
    ''' buttons.
    ''' </summary>
    Private _blnIsDownload As Boolean = False
    Public ReadOnly Property IsDownload() As Boolean
        Get
            Return _blnIsDownload
        End Get
    End Property
    Private _blnGoTo As Boolean = False
    Public ReadOnly Property GoTo115Url() As Boolean
        Get
            Return _blnGoTo
        End Get
    End Property
    Private _application As IApplication
    Private _threadAnalyse As Threading.Thread
    Private _strLoadId As String = ""
    ''' <summary>
    ''' Aborts the lookup thread if it is still running, so closing mid-lookup does not leave it to
    ''' call Invoke on the closed form.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        Try
            If _threadAnalyse IsNot Nothing AndAlso _threadAnalyse.IsAlive Then
                _threadAnalyse.Abort()
            End If
        Catch ex As Exception
            ''线程在入口台的Join方法中，释放时会弹出异常，这里直接吃掉
        End Try
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.Text = CStr(Language.GetString("Download115_Analyse_GetDownloadAddress"))
        btnGoToUrl.Text = Language.GetString("Download115_Analyse_GoTo115")
        btnCancel.Text = Language.GetString("Download115_Analyse_Cancel")
        lblInfo.Text = CStr((Language.GetString("Download115_Analyse_GetDownloadAddressIng")))
    End Sub
    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click, btnCancel.Click
        Me.Close()
    End Sub

    Private Sub _StarAnalyse()
        ' Only one lookup runs at a time; a call while the thread is alive does nothing.
        If _threadAnalyse IsNot Nothing AndAlso _threadAnalyse.IsAlive Then
            Return
        End If
        _threadAnalyse = New Threading.Thread(AddressOf _DoAnalyse)
        With _threadAnalyse
            ' A background thread does not keep the process alive if the application exits during
            ' a slow lookup.
            .IsBackground = True
            .Start()
        End With
    End Sub
    ''' <summary>
    ''' Runs as the background thread's entry point: the lookup runs on that thread, then Invoke
    ''' hands only the control updates to the UI thread.
    ''' </summary>
    Private Sub _DoAnalyse()
        ' Static, so the result found on the background thread is still there when Invoke runs
        ' this again on the UI thread.
        Static dicResult As Dictionary(Of String, String)
        Static blnIsOutTime As Boolean
        If Me.InvokeRequired Then
            ' The flag is cleared before each lookup, and the UI branch reads it only when no
            ' result came back.
            blnIsOutTime = False
            dicResult = Common.Analyse115DownloadUrl(_strDownLoadUrl, blnIsOutTime)
            ' Invoke blocks until the UI branch finishes, so the static values are not overwritten
            ' while they are being shown.
            Me.Invoke(New DoAnalyseHandler(AddressOf _DoAnalyse))
        Else
            ' The searching picture is hidden on every outcome.
            picSearching.Visible = False
            If dicResult IsNot Nothing AndAlso dicResult.Count > 0 Then
                ' Clearing first leaves only this lookup's buttons in the panel.
                pnlWebSite.Controls.Clear()
                For Each sDownType As String In dicResult.Keys
                    ' Keys matching none of the four types get no button but still count in the
                    ' message below; for example, three keys of which one is unknown give two
                    ' buttons and a count of 3.
                    Select Case sDownType
                        Case Common.Download115Type.通知下载成功.ToString()
                            AddWebSiteButton(_application.Language.GetString("string_ProcessSuccess"), dicResult(sDownType))
                        Case Common.Download115Type.完整地址.ToString()
                            AddWebSiteButton(CStr(_application.Language.GetString("Download115_Analyse_CompleteAddress")), dicResult(sDownType))
                        Case Common.Download115Type.手动处理.ToString()
                            AddWebSiteButton(CStr(_application.Language.GetString("Download115_Analyse_ManualProcessing")), dicResult(sDownType))
                        Case Common.Download115Type.普通地址.ToString()
                            AddWebSiteButton(CStr(_application.Language.GetString("Download115_Analyse_CommonAddress")), dicResult(sDownType))
                    End Select
                Next
                lblInfo.Text = CStr(String.Format(Language.GetString("Download115_Analyse_Vip_GetMirrorCountMessage"), dicResult.Count))
            ElseIf blnIsOutTime Then
                lblInfo.Text = Language.GetString("Download115_Analyse_UrlOutTime")
                ' Only the timeout case is reported, using the load id given to the constructor.
                HtmlHelper.Upload115OutTimeUrl(_strLoadId)
            Else
                lblInfo.Text = CStr(Language.GetString("Download115_Analyse_GetDownloadAddressFailed"))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds one styled button per result, keeping the address in Tag so btn115Download_Click can
    ''' read it back.
    ''' </summary>
    Private Sub AddWebSiteButton(ByVal strDescription As String, ByVal strWebSiteUrl As String)
        Dim btn As New tbButton()
        With btn
            .Tag = strWebSiteUrl
            .BackColor = Color.Transparent
            .BindingForm = Nothing
            .Name = New System.Guid().ToString("N")
            .Padding = New Padding(5, 2, 5, 2)
            .Selectable = True
            .Size = New Size(177, 23)
            .tbAdriftIconWhenHover = False
            .tbAutoSize = False
            .tbAutoSizeEx = False
            .tbBadgeNumber = 0
            .tbBadgeNumberOffset = New Point(0, 0)
            .tbIconHoldPlace = True
            .tbIconImage = Nothing
            .tbIconImageAlign = ContentAlignment.MiddleLeft
            .tbIconMore = False
            .tbIconMouseDown = Nothing
            .tbIconMouseHover = Nothing
            .tbIconMouseLeave = Nothing
            .tbIconPlaceText = 5
            .tbIconThreeState = Nothing
            .tbMouseImageFourState = My.Resources.ButtonStyle_White
            .tbMouseImageThreeState = Nothing
            .tbShadow = False
            .tbShadowColor = Color.FromArgb(22, 74, 160)
            .tbShadowOffset = New Point(1, 1)
            .tbShowToolTipOnButton = False
            .tbSplit = "4,11,119,70"
            .tbText = strDescription
            .tbTextAlign = ContentAlignment.MiddleCenter
            .tbTextColor = Color.Black
            .tbTextFont = New Font("Microsoft YaHei", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
            .tbToolTip = ""
            .tbToolTipColor = Color.FromArgb(122, 117, 117)
            .tbToolTipFont = New Font("Microsoft YaHei", 9.0!)
        End With
        RemoveHandler btn.Click, AddressOf btn115Download_Click
        AddHandler btn.Click, AddressOf btn115Download_Click

        pnlWebSite.Controls.Add(btn)
    End Sub

    Private Sub btn115Download_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _blnIsDownload = True
        ' Tag holds the address set in AddWebSiteButton, so Url now returns the chosen result
        ' instead of the input address.
        _strDownLoadUrl = sender.Tag
        Me.Close()
    End Sub

    Private Sub btnGoToUrl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGoToUrl.Click
        ' Url stays as passed in, so the caller can open the original address.
        _blnGoTo = True
        Me.Close()
    End Sub


    Private Sub Analyse115DownloadUrlForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Starting on Shown rather than in the constructor means the window handle exists when the
        ' thread checks InvokeRequired and calls Invoke.
        _StarAnalyse()
    End Sub
End Class
End Namespace
