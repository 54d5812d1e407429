Imports System.Threading
Imports System.Text
Imports Welmero.CoreFoundation

Namespace quameVik

    Public Class frmAppDetail
        Inherits Welmero.Components.tbBaseGuiForm

        ''' <summary>
        ''' Page address the browser navigates to when the iTunes lookup result is not used;
        ''' SetAppInfo also assigns it as the browser Url before writing its generated page.
        ''' </summary>
        Dim strURL As String = String.Empty

        ''' <summary>
        ''' Item id that GetAppInfoFromiTunesUrl places into the lookup request address.
        ''' </summary>
        Private strItemId As String = ""
        ''' <summary>
        ''' Chooses between the alternate label arguments passed into the section headings that
        ''' SetAppInfo builds.
        ''' </summary>
        Private m_blnIsUpdate As Boolean = False

        ''' <summary>
        ''' Worker created and started in InitControls; BeforeFormClose aborts it if it has not
        ''' reached the Stopped state.
        ''' </summary>
        Private thdLoading As Thread

        ''' <summary>
        ''' Only stores the arguments for the loading thread started in InitControls; the no-app
        ''' panel is raised to the front here, but its label and picture stay hidden until a failure
        ''' path shows them.
        ''' </summary>
        Public Sub New(ByVal url As String, ByVal strItemId As String, ByVal IsUpdate As Boolean)
            ' 此调用是设计器所必需的。
            InitializeComponent()

            ' 在 InitializeComponent() 调用之后添加任何初始化。
            Language = LanguageInterface.Instance()
            Me.Icon = My.Resources.quameVik
            Me.FilletRadius = 6
            Me.pnlNoApp.BringToFront()
            Me.lblNoApp.Visible = False
            Me.picNoApp.Visible = False
            strURL = url
            Me.strItemId = strItemId
            Me.m_blnIsUpdate = IsUpdate
        End Sub

        Protected Overrides Sub SetInterface()

            MyBase.SetInterface()
            ' Both texts are looked up through the LanguageInterface instance assigned in the
            ' constructor.
            Me.lblNoApp.Text = Language.GetString("CantGetAppInfo")

            Me.lblLoading.Text = Language.GetString("Loading")

        End Sub

        Protected Overrides Sub InitControls()
            MyBase.InitControls()

            ' The loading panel is sized and placed over the container, so nothing behind it shows
            ' until SetAppInfo's error path or wbNavigate_Navigated hides it.
            Me.pnlLoading.Size = pnlContainer.Size
            Me.pnlLoading.Location = pnlContainer.Location
            Me.pnlLoading.BringToFront()

            ' The animated loading image is set only when Common.RunInChina is true.
            If Common.RunInChina Then
                Common.SetImageLocation(pbLoading, My.Resources.gif_loading_24)
            End If

            ' The download runs off the UI thread so the form stays responsive; IsBackground means
            ' a pending request does not keep the process alive after the form is gone.
            thdLoading = New Thread(AddressOf LoadAppDetail)
            With thdLoading
                .IsBackground = True
                .Start()
            End With
        End Sub

        ''' <summary>
        ''' Runs on thdLoading and touches controls only through BeginInvoke, so SetAppInfo and the
        ''' browser navigation both execute on the UI thread.
        ''' </summary>
        Private Sub LoadAppDetail()

            Dim appitunes As AppInfoFormiTumes

            Dim strContent As String
            strContent = Utility.GetContentStringFromUrl( _
                            GetAppInfoFromiTunesUrl(Me.strItemId), _
                            Encoding.UTF8)

            appitunes = New AppInfoFormiTumes()
            ' Every opening brace in the response is doubled before the text is handed to Load.
            appitunes.Load(strContent.Replace("{", "{{"))

            ' Both the parse result and the ServerIniSetting switch must be true to render the
            ' built page; if either is false, for example when the response fails to parse, the
            ' browser simply navigates to strURL.
            If appitunes.Succeed AndAlso ServerIniSetting.GetAppInfoFromiTunes() Then
                Me.BeginInvoke(New Action(Of AppInfoFormiTumes)(AddressOf SetAppInfo), appitunes)
            Else
                Me.BeginInvoke(New Action(Of String)(AddressOf Me.wbNavigate.Navigate), strURL)
            End If
        End Sub

        ''' <summary>
        ''' Fills the app_info HTML resource with the looked-up fields and shows it through
        ''' DocumentText; any exception on the way replaces the loading panel with the no-app panel
        ''' instead.
        ''' </summary>
        Private Sub SetAppInfo(ByVal appitunes As AppInfoFormiTumes)
            Try
                If Not appitunes.Succeed Then Return

                ' Url is assigned first; the DocumentText assignment at the end of this method
                ' then supplies the page that is actually rendered.
                Me.wbNavigate.Url = New Uri(Me.strURL)

                Dim strTemplate As String = My.Resources.app_info
                strTemplate = strTemplate.Replace( _
                                "%URL%", _
                                String.Concat( _
                                Language.GetString("ContinueTo"), _
                                Language.GetString("Purchase")))
                strTemplate = strTemplate.Replace( _
                                "%IPAS_NAME%", _
                                String.Concat(Language.GetString("Compatibility"), Language.GetString("iPhone")))

                ' Only the first genre is used, and the placeholder becomes empty when the list is
                ' missing or empty.
                Dim genre As String = ""
                Dim percentage As String = "0"
                If appitunes.Genres IsNot Nothing AndAlso appitunes.Genres.Count > 0 Then
                    genre = appitunes.Genres(0)
                End If

                ' The rating is scaled by ten, e.g. "4.5" gives Val 4.5 and then "45"; Val reads
                ' only the leading numeric part, and an empty rating leaves "0".
                If appitunes.AverageUserRating.Length > 0 Then
                    percentage = CType(Val(appitunes.AverageUserRating) * 10, String)
                End If

                ' Text fields from the lookup are HTML-encoded before insertion, while the
                ' percentage is inserted as it is because it comes from a number.
                strTemplate = strTemplate.Replace( _
                                "%TITLE%", System.Net.WebUtility.HtmlEncode(appitunes.TrackName)) _
                        .Replace( _
                                "%PROVIDER%", System.Net.WebUtility.HtmlEncode(appitunes.SellerName)) _
                        .Replace( _
                                "%GENRE%", System.Net.WebUtility.HtmlEncode(genre)) _
                        .Replace( _
                                "%VERSION%", System.Net.WebUtility.HtmlEncode(appitunes.Version)) _
                        .Replace( _
                                "%PERCENTAGE%", percentage) _
                        .Replace( _
                                "%ICON_URL%", System.Net.WebUtility.HtmlEncode(appitunes.ArtworkUrl60))

                ' One list item per screenshot URL.
                Dim _ScreenImg As String = "<li><p>%LINK01001%</p></li>"
                ' _AppDesP collects the section links and _AppDesc the matching section bodies;
                ' the two are built in step and substituted into the template together.
                Dim _AppDesP As String = ""
                Dim _ScreenImgsTmp As String = "<a href='#ImgSection%NUM%'><font color='#000000'>%LINK074%</font></a>"
                Dim _AppDesc As String = ""
                Dim _ScreenImgsConTmp As String = "<a name='ImgSection%NUM%'></a><h2>%LINK075%</h2><ul id='appform_portrait'>%LINK076%</ul>"

                ' Incremented before each optional section, so sections are numbered
                ' consecutively: details is always 1, then release notes, iPhone screenshots and
                ' iPad screenshots in that order, e.g. no notes plus both screenshot lists gives
                ' 1, 2, 3.
                Dim _SectionNum As Integer = 1
                ' Screenshot counts for iPhone and iPad, left at 0 when the matching list is
                ' missing or empty.
                Dim _Count1 As Integer = 0
                Dim _Count2 As Integer = 0

                _AppDesP = String.Concat( _
                                _AppDesP, String.Format( _
                                                _ScreenImgsTmp, _
                                                _SectionNum, _
                                                Language.GetString("Details"), _
                                                IIf(Me.m_blnIsUpdate, "", "第1章") _
                                ))
                _AppDesc = String.Concat( _
                                _AppDesc, String.Format( _
                                                _ScreenImgsConTmp, _
                                                _SectionNum, _
                                                appitunes.Description, _
                                                IIf(Me.m_blnIsUpdate, "CurrentVersion", "")))

                ' Trim keeps notes made only of whitespace from adding an Updates section.
                If appitunes.ReleaseNotes.Trim().Length > 0 Then
                    _SectionNum = _SectionNum + 1

                    _AppDesP = String.Concat( _
                                    _AppDesP, String.Format( _
                                                    _ScreenImgsTmp, _
                                                    _SectionNum, _
                                                    Language.GetString("Updates"), _
                                                    IIf(Me.m_blnIsUpdate, "UpdatesTile", "")))
                    _AppDesc = String.Concat( _
                                    _AppDesc, String.Format( _
                                                    _ScreenImgsConTmp, _
                                                    _SectionNum, _
                                                    appitunes.ReleaseNotes, _
                                                    IIf(Me.m_blnIsUpdate, "", "更新内容")))
                End If

                ' The iPhone screenshot section is added only when the list exists and has at
                ' least one entry.
                If (Not appitunes.ScreenshotUrls Is Nothing) AndAlso appitunes.ScreenshotUrls.Count > 0 Then
                    Dim _ScreenMain As String = ""

                    _SectionNum = _SectionNum + 1
                    _Count1 = appitunes.ScreenshotUrls.Count
                    ' Items are concatenated in list order, so screenshots appear in the order the
                    ' lookup returned them.
                    For Each _ScreenImg2 As String In appitunes.ScreenshotUrls
                        _ScreenMain = String.Concat( _
                                        _ScreenMain, _
                                        String.Format(_ScreenImg, _ScreenImg2))
                    Next

                    _AppDesP = String.Concat( _
                                    _AppDesP, String.Format( _
                                                    _ScreenImgsTmp, _
                                                    _SectionNum, _
                                                    String.Format(Language.GetString("PreviewOfiPhone"), ""), _
                                                    ""))
                    _AppDesc = String.Concat( _
                                    _AppDesc, String.Format( _
                                                    _ScreenImgsConTmp, _
                                                    _SectionNum, _
                                                    String.Format("<ul id='appform_landscape'>%LINK135%</ul>", _ScreenMain), _
                                                    ""))
                End If

                ' Same construction as the iPhone block, but counted into _Count2 and numbered
                ' after it when both exist.
                If (Not appitunes.iPadScreenshotUrls Is Nothing) AndAlso appitunes.iPadScreenshotUrls.Count > 0 Then
                    Dim _ScreenMain As String = ""

                    _SectionNum = _SectionNum + 1
                    _Count2 = appitunes.iPadScreenshotUrls.Count
                    For Each _ScreenImg2 As String In appitunes.iPadScreenshotUrls
                        _ScreenMain = String.Concat( _
                                        _ScreenMain, _
                                        String.Format(_ScreenImg, _ScreenImg2))
                    Next

                    _AppDesP = String.Concat( _
                                    _AppDesP, String.Format( _
                                                    _ScreenImgsTmp, _
                                                    _SectionNum, _
                                                    String.Format(Language.GetString("PreviewForiPad"), ""), _
                                                    "" _
                                    ))
                    _AppDesc = String.Concat( _
                                    _AppDesc, String.Format( _
                                                    _ScreenImgsConTmp, _
                                                    _SectionNum, _
                                                    String.Format("<ul id='appform_landscape'>%LINK135%</ul>", _ScreenMain), _
                                                    "" _
                                    ))

                End If

                ' All remaining placeholders are filled in one chain; the two counts go in as
                ' plain decimal numbers and the date pattern comes from GetJSDateFormat.
                strTemplate = strTemplate.Replace("%PPIICCLLSS%", _AppDesP) _
                        .Replace("%BLOCKSSSSSSSS%", _AppDesc) _
                        .Replace("%IPAIMAGESNUM%", CStr(_Count1)) _
                        .Replace("%IPADIMAGESNUM%", CStr(_Count2)) _
                        .Replace("%DATEFORMAT%", GetJSDateFormat())

                ' After this assignment the loading panel is left for wbNavigate_Navigated to
                ' hide.
                Me.wbNavigate.DocumentText = strTemplate
            Catch ex As Exception
                ' Error path: shows the full no-app panel and removes the loading panel, since
                ' wbNavigate_Navigated may never run.
                Me.pnlNoApp.BringToFront()
                Me.pnlNoApp.Visible = True
                Me.lblNoApp.Visible = True
                Me.picNoApp.Visible = True
                Me.pnlLoading.Visible = False
                Me.pnlLoading.SendToBack()
            End Try
        End Sub

        ''' <summary>
        ''' Maps the exact, case-sensitive language name to a date pattern; any unlisted name
        ''' returns an empty string.
        ''' </summary>
        Private Function GetJSDateFormat() As String

            Select Case Language.CurrentLanguage.LangName
                Case "Chinese-Simplified"
                    Return "yyyy-M-d"
                Case "Korean"
                    Return "yyyy년 M월 d일"
                Case "en"
                    Return "MMM d, yyyy"
                Case "jp"
                    Return "yyyy年M月d日"
            End Select

            Return ""
        End Function

        ''' <summary>
        ''' Formats WebUrl.AppInfoFromiTunesUrl with a language tag in slot 0 and the item id in
        ''' slot 1; e.g. Korean gives "ko", while English or any unlisted language gives an empty
        ''' tag.
        ''' </summary>
        Private Function GetAppInfoFromiTunesUrl(ByVal strId As String) As String
            Dim LangTag As String = ""

            ' Unlike GetJSDateFormat, the name is lowercased first, so the matches here ignore
            ' case.
            Select Case LanguageInterface.Instance().CurrentLanguage.LangName.ToLower()
                Case "chinese-simplified"
                    LangTag = "zh"
                Case "korean"
                    LangTag = "ko"
                Case "jp"
                    LangTag = "jp"
                Case Else
                    LangTag = ""
            End Select

            Return String.Format(WebUrl.AppInfoFromiTunesUrl, LangTag, strId)
        End Function

        ''' <summary>
        ''' Runs after each navigation, including the one started by LoadAppDetail's fallback; the
        ''' loaded text is scanned for "about:blank", "search/?" or "HRESULT" to decide whether to
        ''' show the no-app panel.
        ''' </summary>
        Private Sub wbNavigate_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles wbNavigate.Navigated
            Dim str As String = e.Url.ToString().ToLower()
            If Me.wbNavigate.DocumentText.Contains("about:blank") OrElse (Me.wbNavigate.DocumentText.Contains("search/?") _
                            OrElse Me.wbNavigate.DocumentText.Contains("HRESULT")) _
            Then
                Me.pnlNoApp.BringToFront()
                Me.pnlNoApp.Visible = True
                Me.lblNoApp.Visible = True
                Me.picNoApp.Visible = True
            Else
                ' Normal page: the no-app panel and its parts are hidden and sent behind the
                ' browser.
                Me.pnlNoApp.SendToBack()
                Me.pnlNoApp.Visible = False
                Me.lblNoApp.Visible = False
                Me.picNoApp.Visible = False
                str = ""
            End If

            ' The loading panel is hidden in both branches, so any completed navigation ends the
            ' loading state.
            Me.pnlLoading.Visible = False
            Me.pnlLoading.SendToBack()
        End Sub

        ''' <summary>
        ''' The base close logic runs first; the worker is aborted only when it exists and has not
        ''' stopped, and any exception from the abort is swallowed so closing continues.
        ''' </summary>
        Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
            MyBase.BeforeFormClose(pblnCancelClose)

            Try
                If Not thdLoading Is Nothing Then
                    If thdLoading.ThreadState <> System.Threading.ThreadState.Stopped Then
                        thdLoading.Abort()
                    End If
                End If

            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
