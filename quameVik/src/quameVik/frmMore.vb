' Builds the "more" page: a scrolling panel of grouped tool buttons, each carrying a form type's
' full name in its Name and constructor arguments in its Tag. A click is routed by the Tag and the
' type. A string Tag goes to the tools window or Common.EditDevice. A direct subclass of
' tbBaseRibbonForm goes to ClickButtonTreat. Any other type goes to ItemShow, which reuses or
' creates the form and places it over the application window. Forms opened here are kept in
' mShowForms and closed when this page closes. Disconnecting cancels and disposes any background
' workers held in mDictWorker.
Imports System.IO
Imports System.ComponentModel
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports SharePodLib.Parsers.iTunesDB
Imports quameVik.Service

Namespace quameVik
Partial Public Class frmMore
    Inherits frmDeviceBase

    ''' <summary>
    ''' Suffix appended by CreateButton to the Name of types whose full name contains "Document"; it
    ''' is set at the start of InitControls, so it must be assigned before any button is created.
    ''' </summary>
    Private iconNewStr As String
    Private mButton As tbButton
    ''' <summary>
    ''' Workers keyed by string; OnDisconnect cancels the busy ones, disposes every one and empties
    ''' the dictionary.
    ''' </summary>
    Private mDictWorker As New Dictionary(Of String, BackgroundWorker)
    ''' <summary>
    ''' Forms returned by ItemShow from this page's clicks; a reused form is added again on each
    ''' click, so the same form can appear more than once.
    ''' </summary>
    Private mShowForms As New List(Of Form)

    ''' <summary>
    ''' Each CreateGroup call adds its panel to flpMain at once, so the groups show in the order
    ''' they are created here.
    ''' </summary>
    Protected Overrides Sub InitControls()
        Dim item As tbButton = Nothing
        Dim groupP As tbGroupPanel = Nothing

        MyBase.InitControls()
        If File.Exists(Folder.AppFolder & "") Then
            iconNewStr = ""
        Else
            iconNewStr = ""
        End If

        groupP = Nothing
        groupP = CreateGroup(Language.GetString("more_discovery"))
        ' The one-element Tag array is passed by ItemShow to the form's constructor after the
        ' application and device.
        groupP.Controls.Add(CreateButton(Language.GetString("MediaFileType_iTunesU"), My.Resources.more_itunesu, My.Resources.more_itunesu_light, GetType(frmMediaOthers), New Object() {CType(2097154, MediaType)}))
        groupP.Controls.Add(CreateButton(Language.GetString("MediaFileType_podcast"), My.Resources.more_podcast, My.Resources.more_podcast_light, GetType(frmMediaOthers), New Object() {MediaType.Podcast}))
        groupP.Controls.Add(CreateButton(Language.GetString("MediaFileType_movie"), My.Resources.more_musicvideo, My.Resources.more_musicvideo_light, GetType(frmMediaOthers), New Object() {MediaType.MusicVideo}))
        groupP.Controls.Add(CreateButton(Language.GetString("MediaFileType_tvshow"), My.Resources.more_tvshow, My.Resources.more_tvshow_light, GetType(frmMediaOthers), New Object() {MediaType.TVShow}))
        groupP.Controls.Add(CreateButton(Language.GetString("MediaFileType_AudioBook"), My.Resources.more_audiobook, My.Resources.more_audiobook_light, GetType(frmMediaOthers), New Object() {MediaType.Audiobook}))
        groupP.Controls.Add(CreateButton(Language.GetString("MediaFileType_voicememo"), My.Resources.more_voicememo, My.Resources.more_voicememo_light, GetType(frmMediaOthers), New Object() {CType(1048577, MediaType)}))

        groupP = CreateGroup(Language.GetString("more_backup"))
        groupP.Controls.Add(CreateButton(Language.GetString("ImportItem_Document"), My.Resources.more_document, My.Resources.more_document_light, GetType(frmFile), New Object() {FileFormType.Document}))
        groupP.Controls.Add(CreateButton(Language.GetString("telnet_udisk"), My.Resources.more_udisk, My.Resources.more_udisk_light, GetType(frmFile), New Object() {FileFormType.UDisk}))
        groupP.Controls.Add(CreateButton(Language.GetString("ToolsType_iconmanger"), My.Resources.more_iconmanager, My.Resources.more_iconmanager_light, GetType(frmIconManage)))
        groupP.Controls.Add(CreateButton(Language.GetString(""), My.Resources.more_contacts, My.Resources.more_contacts_light, GetType(frmContact)))
        groupP.Controls.Add(CreateButton(Language.GetString("MediaFileType_note"), My.Resources.more_note, My.Resources.more_note_light, GetType(frmNote)))

        groupP = CreateGroup(Language.GetString("tab_detection"))
        groupP.Controls.Add(CreateButton(Language.GetString(""), My.Resources.more_videoconvert, Nothing, GetType(frmVideoConvert)))
        groupP.Controls.Add(CreateButton(Language.GetString(""), My.Resources.more_ringmaker, Nothing, GetType(RingMakerForm)))
        ' With no type, Name stays unset, and the string in Tag sends the click down the string
        ' branch of btnItem_Click instead of the type lookup.
        groupP.Controls.Add(CreateButton("", My.Resources.more_repair, My.Resources.more_repair_light, Nothing, New Object() {""}))
        groupP.Controls.Add(CreateButton("", My.Resources.more_clear, My.Resources.more_clear_light, GetType(frmClearRubbish)))
        groupP.Controls.Add(CreateButton("tb_repair_iPhone", My.Resources.more_repair_ios, My.Resources.more_repair_ios_light, GetType(frmRepairSpringboard)))
        ' Kept in a variable so tbShowNew can be set before the button is added; btnItem_Click
        ' clears the flag and persists that through IniSetting once this button is clicked.
        item = CreateButton("show carrier new version", My.Resources.more_motify_carrier, My.Resources.more_motify_carrier_light, GetType(frmMotifyCarrier))
        If IniSetting.GetCarrierShowNew() Then
            item.tbShowNew = True
        End If
        groupP.Controls.Add(item)

        groupP = CreateGroup("more_optimize")
        ' Because these Tags hold strings, clicking these buttons calls Common.EditDevice with the
        ' string and never opens the MeminizeContainer type.
        groupP.Controls.Add(CreateButton("more_Activate", My.Resources.more_home, Nothing, GetType(MeminizeContainer), New Object() {"Tui"}))
        groupP.Controls.Add(CreateButton("more_CustomCarrier", My.Resources.more_tui, Nothing, GetType(MeminizeContainer), New Object() {"CustomCarrier"}))
        groupP.Controls.Add(CreateButton("tb_browser", My.Resources.more_web, Nothing, GetType(MeminizeContainer), New Object() {"browser"}))
        groupP.Controls.Add(CreateButton("More_AirPlay_Button_Text", My.Resources.more_joinme, Nothing, GetType(MeminizeContainer), New Object() {"airplay"}))
        groupP.Controls.Add(CreateButton("toolbox_btn_about_us", My.Resources.more_about, Nothing, GetType(frmAbout)))

        ' When the page is built while a device is already connected, the same status update runs
        ' as in OnConnect.
        If mDevice IsNot Nothing AndAlso mDevice.IsConnected Then
            UpdateRightConsoleButtonStatus(False)
        End If
    End Sub

    ''' <summary>
    ''' Returns an 85x85 button whose Name later feeds Type.GetType, whose Tag is paras, and whose
    ''' click, enter and leave events are wired to this form's handlers.
    ''' </summary>
    Private Function CreateButton(ByVal toolText As String, ByVal normalIcon As Image, ByVal iconReadOnly As Image, ByVal type As Type, Optional ByVal paras As Object() = Nothing) As tbButton
        Dim item As New tbButton
        With item
            .BackColor = Color.Transparent
            .Margin = New Padding(2, 2, 2, 2)
            .Padding = New Padding(2, 5, 2, 5)
            .BackColor = Color.Transparent
            .Size = New Size(85, 85)
            .tbAutoSize = False
            .tbIconHoldPlace = True
            .tbIconPlaceText = 10
            .tbIconMore = False
            .tbShadow = False
            .tbShowToolTipOnButton = False
            .tbTextAlign = ContentAlignment.BottomCenter
            .tbTextColor = Color.Black
            .tbIconImageAlign = ContentAlignment.TopCenter
            .tbImageMouseDown = Nothing
            .tbImageMouseHover = Nothing
            .tbImageMouseLeave = Nothing
            .tbBackgroundImage = My.Resources.more_btn_3_bg
            .tbBackgroundImageState = ImageState.Stretch
            .tbIconImage = normalIcon
            .tbIconReadOnly = iconReadOnly
            ' Buttons start usable whether or not a read-only icon is supplied.
            If iconReadOnly IsNot Nothing Then
                .tbReadOnly = False
            End If

            .tbSplit = ""
            If type IsNot Nothing Then
                If type.FullName.Contains("Document") Then
                    .Name = type.FullName + iconNewStr
                Else
                    .Name = type.FullName
                End If
            End If
            .tbText = toolText
            .Font = Common.CreateFont("", 9, FontStyle.Regular)
            ' With no paras, Tag stays Nothing, and ItemShow then only reuses an open form whose
            ' Tag is also Nothing.
            If paras IsNot Nothing Then
                .Tag = paras
            End If
        End With
        AddHandler item.Click, AddressOf btnItem_Click
        AddHandler item.MouseEnter, AddressOf btnClick
        AddHandler item.MouseLeave, AddressOf btnLeave
        Return item
    End Function

    Private Sub btnItem_Click(ByVal c As Object, ByVal e As EventArgs)
        Dim t As Type = Nothing
        Dim item As tbButton = Nothing

        item = CType(c, tbButton)
        ' Clicks on a button do nothing while it is read-only.
        If item.tbReadOnly Then
            Return
        End If

        ' Tag(0) is read late-bound from the Object Tag. A string compared with the enum name
        ' RepairAuthorize opens the tools window, and any other string goes to EditDevice.
        If item.Tag IsNot Nothing AndAlso TypeOf item.Tag(0) Is String Then
            If item.Tag(0).ToString() = ToolsType.RepairAuthorize.ToString() Then
                ShowToolsForm(ToolsType.RepairAuthorize)
                Return
            End If

            ' Failures from EditDevice are swallowed, so such a click then has no visible effect.
            Try
                Common.EditDevice(item.Tag(0))
            Catch ex As Exception
            End Try
            Return
        End If

        ' A case-insensitive lookup that throws if Name does not resolve to a type. The exception
        ' leaves this click handler.
        t = Type.GetType(item.Name, True, True)
        ' Only a direct subclass of tbBaseRibbonForm matches, because just the immediate BaseType
        ' is compared.
        If t.BaseType.FullName = GetType(tbBaseRibbonForm).FullName Then
            ClickButtonTreat(t, item)
        Else
            Dim form As Form = ItemShow(t, mDevice, mApplication, item.Tag)
            If form IsNot Nothing Then
                mShowForms.Add(form)
            End If
        End If

        If item.Name = GetType(frmMotifyCarrier).ToString() Then
            item.tbShowNew = False
            IniSetting.SetCarrierShowNew()
        End If
    End Sub

    ''' <summary>
    ''' Wired to MouseEnter: the reminder tip appears only for a read-only button while a device
    ''' object exists but is disconnected.
    ''' </summary>
    Private Sub btnClick(ByVal c As Object, ByVal e As EventArgs)
        If CType(c, tbButton).tbReadOnly AndAlso mDevice IsNot Nothing AndAlso Not mDevice.IsConnected Then
            frmTipInfo.ShowTip(Language.GetString("tb_reminder"), c, HorizontalAlignment.Center, 0)
        End If
    End Sub

    Private Sub btnLeave(ByVal c As Object, ByVal e As EventArgs)
        If CType(c, tbButton).tbReadOnly Then
            frmTipInfo.HideTip(c)
        End If
    End Sub

    ''' <summary>
    ''' Every group is flpMain's width by 135 pixels; flpMain_Layout later narrows it when the
    ''' vertical scrollbar shows.
    ''' </summary>
    Private Function CreateGroup(ByVal name As String) As tbGroupPanel
        Dim groupP As tbGroupPanel = Nothing

        groupP = New tbGroupPanel
        groupP.GroupName = name
        groupP.GroupNameOffset = New Point(16, 20)
        groupP.Padding = New Padding(15, 40, 15, 12)
        groupP.Margin = Padding.Empty
        groupP.Size = New Size(Me.flpMain.Width, 135)
        groupP.ForeColor = Color.FromArgb(49, 101, 160)
        groupP.Font = Common.CreateFont("微软雅黑", 12, FontStyle.Bold)
        groupP.BackColor = Color.FromArgb(242, 244, 247)
        Me.flpMain.Controls.Add(groupP)

        Return groupP
    End Function

    ''' <summary>
    ''' Narrows every group by the scrollbar width while the vertical scrollbar is visible, so no
    ''' horizontal scrolling appears. Nothing widens them again when it hides.
    ''' </summary>
    Private Sub flpMain_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles flpMain.Layout
        If Me.flpMain.VerticalScroll.Visible Then
            For Each c As Control In Me.flpMain.Controls
                c.Size = New Size(Me.flpMain.Width - SystemInformation.VerticalScrollBarWidth, 135)
            Next
        End If
    End Sub

    Public Overrides Sub OnConnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnConnect(device)
        UpdateRightConsoleButtonStatus(False)
    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)
        UpdateRightConsoleButtonStatus(True)

        For Each bg As BackgroundWorker In mDictWorker.Values
            If bg.IsBusy Then
                ' CancelAsync only signals the worker and throws if the worker does not support
                ' cancellation. The worker is disposed right after, without waiting for it.
                bg.CancelAsync()
            End If
            bg.Dispose()
        Next
        mDictWorker.Clear()
    End Sub

    ''' <summary>
    ''' 右边只读控件的状态
    ''' </summary>
    ''' <param name="enabled"></param>
    ''' <remarks></remarks>
    Private Sub UpdateRightConsoleButtonStatus(ByVal enabled As Boolean)
        '根据现需求：不能禁用，无论有没有连接都允许使用
        Return
    End Sub

    ''' <summary>
    ''' Maps two button Names to tools windows; any other ribbon-form button does nothing.
    ''' Exceptions are logged under "Detection".
    ''' </summary>
    Private Sub ClickButtonTreat(ByVal type As Type, ByVal btn As tbButton)
        Try
            If btn.Name = GetType(frmClearRubbish).ToString() Then
                ShowToolsForm(ToolsType.ClearRubbish)
            ElseIf btn.Name = GetType(frmRepairSpringboard).ToString() Then
                ShowToolsForm(ToolsType.RepairSpringboard)
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString, "Detection")
        End Try
    End Sub

    ''' <summary>
    ''' Reuses an open form of the same full type name whose Tag is the very same array reference.
    ''' The same button passes its own Tag array each time, so a second click brings back the first
    ''' form instead of creating another.
    ''' </summary>
    Public Shared Function ItemShow(ByVal frmType As Type, ByVal device As Welmero.Device.iPhoneDevice, ByVal app As IApplication, Optional ByVal paras As Object() = Nothing) As Form
        Dim frm As Form = Nothing
        Try
            If frmType Is Nothing Then
                Return frm
            End If

            For Each item As Form In Application.OpenForms
                If TypeOf item Is Form Then
                    If item.GetType().FullName = frmType.FullName AndAlso item.Tag Is paras Then
                        ' The non-short-circuit And means a device-bound frmDeviceBase must belong
                        ' to the given device. With device Nothing, Not(False) is True, so any
                        ' matching form is reused.
                        If Not (device IsNot Nothing And TypeOf item Is frmDeviceBase) OrElse CType(item, frmDeviceBase).Device Is device Then
                            frm = item
                            Exit For
                        End If
                    End If
                End If
            Next

            If frm Is Nothing Then
                Try
                    ' Constructor arguments are app, device, then each paras element; the podcast
                    ' button gives (app, device, MediaType.Podcast). If that constructor call
                    ' fails, the parameterless constructor is tried.
                    Dim lstPara As New List(Of Object)
                    lstPara.Add(app)
                    lstPara.Add(device)
                    If paras IsNot Nothing AndAlso TypeOf paras Is Object() Then
                        For Each para As Object In paras
                            lstPara.Add(para)
                        Next
                    End If
                    frm = CType(Activator.CreateInstance(frmType, lstPara.ToArray()), Form)
                Catch ex As Exception
                    frm = CType(Activator.CreateInstance(frmType), Form)
                End Try

                ' If the form is not a tbBaseGuiForm, the cast throws. The outer Catch logs it and
                ' returns the created form without placing or showing it.
                Dim frmGui As tbBaseGuiForm = CType(frm, tbBaseGuiForm)
                Dim frmApp As Form
                With frmGui
                    .FilletRadius = 5
                    .Tag = paras
                    .StartPosition = FormStartPosition.Manual
                    frmApp = CType(app, Form)
                    If .tbAutoSetFormSize Then
                        ' With the app 700 high, a 690-high form gives 710 >= 700 and sits 20
                        ' below the app's top. A 640-high form gives 660 < 700 but 705 >= 700, so
                        ' it is bottom-aligned. A 500-high form is centred vertically.
                        If .Height + 20 >= frmApp.Height Then
                            .Location = New Point(CInt(frmApp.Left + (frmApp.Width - frm.Width) / 2), frmApp.Top + 20)
                        ElseIf .Height + 65 >= frmApp.Height Then
                            .Location = New Point(CInt(frmApp.Left + (frmApp.Width - frm.Width) / 2), frmApp.Bottom - frm.Height)
                        Else
                            .Location = New Point(CInt(frmApp.Left + (frmApp.Width - frm.Width) / 2), CInt(frmApp.Top + (frmApp.Height - frm.Height) / 2))
                        End If
                    Else
                        ' With a 1000x700 app, the form becomes 900x615 at 50 right and 75 down
                        ' from the app's corner.
                        .Size = New Size(frmApp.Width - 100, frmApp.Height - 85)
                        .Location = New Point(frmApp.Left + 50, frmApp.Top + 75)
                    End If
                End With
            End If

            ' Restoring, showing and activating apply to reused forms as well as new ones.
            If frm.WindowState = FormWindowState.Minimized Then
                frm.WindowState = FormWindowState.Normal
            End If
            If Not frm.Visible Then
                frm.Show()
            End If
            frm.Activate()
        Catch ex As Exception
            Common.LogException(ex.ToString(), "")
        End Try
        Return frm
    End Function

    ''' <summary>
    ''' Creates a new frmTools on every call, owned by the application window; it is not added to
    ''' mShowForms.
    ''' </summary>
    Private Sub ShowToolsForm(ByVal type As ToolsType)
        Dim fm As frmTools
        fm = New frmTools(mApplication, mDevice, type)
        fm.StartPosition = FormStartPosition.CenterParent
        fm.Show(mApplication)
    End Sub

    ''' <summary>
    ''' Child forms are closed whatever the base call leaves in pblnCancelClose, and errors from
    ''' Close are ignored.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        For Each frm As Form In mShowForms
            If frm IsNot Nothing Then
                Try
                    frm.Close()
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

End Class
End Namespace
