' Builds and drives the main window's top icon bar. ArrangementForm fits the window to the primary
' screen, sets the caption-button images, adds the function icons and checks the first one, while
' ArrangementControls lays those icons out in a row. When a menu icon is checked,
' mTopIcons_CheckedChanged resolves a form type from the icon's Name, reuses a matching form
' already in pnlFormContainer or creates one, and brings it to the front. That form's FunctionKey
' becomes SelectedKey and picks the notify text from mTopIconTitle. SetTitle and SetInterface fill
' the caption, menu items and tooltips with localized strings.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class MainForm
    Inherits tbBaseGuiForm


    ''' <summary>
    ''' 当前选中的菜单
    ''' </summary>
    ''' <remarks></remarks>
    Private SelectedKey As FunctionKey

    ''' <summary>
    ''' 按钮标题
    ''' </summary>
    ''' <remarks></remarks>
    Private mTopIconTitle As Dictionary(Of FunctionKey, String)

    ''' <summary>
    ''' 顶部按钮
    ''' </summary>
    ''' <remarks></remarks>
    Private mTopIcons As List(Of tbRadioButton)

    ''' <summary>
    ''' 当前选中图标
    ''' </summary>
    ''' <remarks></remarks>
    Private mSelectedIcon As tbRadioButton

    ''' <summary>
    ''' 选中按钮
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mTopIcons_CheckedChanged(ByVal c As Object, ByVal e As EventArgs)
        Try
            Dim mIcon As tbRadioButton = c
            ' Non-menu and read-only icons are ignored, so checking them opens no form.
            If Not IsMenu(mIcon) OrElse mIcon.tbReadOnly Then Return
            ' If no icon is being handled, the checked icon becomes mSelectedIcon. It is cleared
            ' again at the end of the handler or on an exception.
            If mSelectedIcon Is Nothing Then mSelectedIcon = mIcon
            ' If another icon is still being handled, this one only goes to SetIcon with False,
            ' and no form is shown for it.
            If Not mSelectedIcon.Name = CType(mIcon, tbRadioButton).Name Then
                SetIcon(mIcon, False)
                Return
            End If

            ' The icon's Name must be a full type name that Type.GetType can resolve. With
            ' throwOnError True, a failure goes to the outer Catch, which logs it and clears
            ' mSelectedIcon.
            Dim formType As Type = Type.GetType(mIcon.Name, True, False)
            If formType Is Nothing Then Return
            Dim MyForm As Form = Nothing

            For Each ctl As Control In Me.pnlFormContainer.Controls
                ' A form is reused only when its type name matches and its Tag is the same
                ' reference as the icon's Tag, because Is compares references. Two Nothing tags
                ' match, so untagged icons share one instance per type.
                If TypeOf ctl Is Form AndAlso ctl.GetType.FullName = CType(mIcon, tbRadioButton).Name AndAlso mIcon.Tag Is ctl.Tag Then
                    MyForm = ctl
                    Exit For
                End If
            Next

            If MyForm Is Nothing Then
                Try
                    ' Constructor arguments are this form, then mDevice, then each item of the
                    ' icon's Tag when the Tag is an Object(). For example, a Tag of
                    ' {FileFormType.FileSystem} yields (Me, mDevice, FileFormType.FileSystem).
                    Dim parameters As New List(Of Object)

                    '向窗体传递主窗体
                    parameters.Add(Me)
                    parameters.Add(mDevice)

                    If mIcon.Tag IsNot Nothing AndAlso TypeOf mIcon.Tag Is Object() Then
                        For Each parameter As Object In mIcon.Tag
                            parameters.Add(parameter)
                        Next
                    End If

                    MyForm = Activator.CreateInstance(formType, parameters.ToArray())
                Catch ex As Exception
                    Log(ex.ToString())
                    ' When no constructor accepts those arguments, the parameterless constructor
                    ' is tried. If that also fails, MyForm stays Nothing and the cast below throws
                    ' into the outer Catch.
                    Try
                        MyForm = Activator.CreateInstance(formType)
                    Catch ex2 As Exception
                        Common.LogException(ex2.ToString())
                    End Try
                End Try
                CType(MyForm, tbBaseGuiForm).tbGuiBackground = Nothing
                ' Copying the icon's Tag onto the form is what lets the lookup loop above find
                ' this instance on a later check.
                MyForm.Tag = mIcon.Tag

                Utility.AddForm2Panel(MyForm, Me.pnlFormContainer, True)
            End If
            MyForm.BringToFront()

            ' A FunctionKey with no entry in mTopIconTitle leaves the notify text empty.
            SelectedKey = CType(MyForm, tbBaseGuiForm).FunctionKey
            Dim Title As String = String.Empty
            If mTopIconTitle.ContainsKey(SelectedKey) Then Title = mTopIconTitle(SelectedKey)
            Me.SetNotifyContent(Title)
            ' The "全部" icon clears its new marker and records that in the settings, so the marker
            ' set in ArrangementForm stays off.
            If IsMenu(mIcon) AndAlso CType(mIcon, tbRadioButton).Name = "全部" Then
                SetbtnIsNew(mIcon, False)
                IniSetting.SetMoreShowNew()
            End If
            ' Checks the handled icon and clears the shared field, so the next CheckedChanged
            ' starts fresh.
            CType(mSelectedIcon, RadioButton).Checked = True
            mSelectedIcon = Nothing
        Catch ex As Exception
            mSelectedIcon = Nothing
            Common.LogException(ex.ToString(), "mTopIcons_CheckedChanged")
        End Try
    End Sub

    ''' <summary>
    ''' 布局控件
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ArrangementControls()
        ' Icons are placed left to right from (8, 25) with a 3-pixel gap. With widths 125 and 75,
        ' the first three icons start at x = 8, 136 and 214.
        Dim x As Integer = 8
        Dim y As Integer = 25

        For Each btn As tbRadioButton In Me.mTopIcons
            '按钮位置
            btn.Location = New Point(x, y)
            '按钮大小
            btn.Height = 43
            x += btn.Width + 3
        Next
    End Sub

    ''' <summary>
    ''' 布局窗体
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ArrangementForm()
        Dim ResolutionChanged As Boolean
        Dim Width As Integer
        Dim Height As Integer
        Dim mform As Rectangle
        Dim mScreen As Rectangle

        '记录窗体原始大小
        Width = Me.Width
        Height = Me.Height
        ResolutionChanged = False

        ' Width and height are clamped to the primary screen separately. A 1200x800 window on a
        ' 1024x768 screen becomes 1024x768. A window that already fits keeps its size, because
        ' Size is only assigned when a dimension changed.
        mform = Screen.PrimaryScreen.Bounds
        If mform.Width < Me.Width Then
            mScreen = Screen.PrimaryScreen.Bounds
            Width = mScreen.Width
            ResolutionChanged = True
        End If

        mScreen = Screen.PrimaryScreen.Bounds
        If mScreen.Height < Me.Height Then
            mform = Screen.PrimaryScreen.Bounds
            Height = mform.Height
            ResolutionChanged = True
        End If

        If ResolutionChanged Then Me.Size = New Size(Width, Height)
        SetState(btn_close, GetNoramlImage())
        SetState(btn_close, ImageState.Disabled)

        '最大化
        btn_normal.tbBackgroundImage = My.Resources.btn_max
        SetState(btn_normal, ImageState.Disabled)
        btn_minimize.tbBackgroundImage = My.Resources.btn_min
        btn_minimize.tbBackgroundImageState = ImageState.Disabled

        Dim MainForm_Text As String = Me.Language.GetString("tbMainForm_Icon_Text.Tag")
        Dim image_default As Bitmap = My.Resources.top_default
        Me.AddTopIcon("Default", MainForm_Text, image_default, GetType(DefaultForm), New Size(125, 48), Nothing, New EventHandler(AddressOf TopIcon_CheckedChanged), Nothing)

        ' The Store icon is added only when Common.ShowStoreIcon is set, so later icons shift left
        ' when it is absent.
        If Common.ShowStoreIcon Then
            Me.AddTopIcon("Store", Me.Language.GetString("tbStoreForm_Icon_Text.Tag"), My.Resources.top_store, GetType(StoreForm), New Size(75, 48), Nothing, Nothing, Nothing)
        End If

        Me.AddTopIcon(CONSTAPP, Me.Language.GetString("tbApplicationForm_Icon_Text.Tag"), My.Resources.top_app, GetType(ApplicationForm), New Size(75, 48), Nothing, Nothing, Nothing)

        Me.AddTopIcon("FileSystem", Me.Language.GetString("tbFileSystemForm_Icon_Text.Tag"), My.Resources.top_file, GetType(FileSystemForm), New Size(75, 48), My.Resources.top_file_light, Nothing, New Object() {FileFormType.FileSystem})

        Me.AddTopIcon("Music", Me.Language.GetString("tbMusicForm_Icon_Text.Tag"), My.Resources.top_music, GetType(MusicForm), New Size(75, 48), Nothing, Nothing, Nothing)

        Me.AddTopIcon("Video", Me.Language.GetString("tbVideoForm_Icon_Text.Tag"), My.Resources.top_video, GetType(VideoForm), New Size(75, 48), My.Resources.top_video_light, Nothing, Nothing)

        '文件
        If Common.RunInChina Then
            ' The two branches differ only in that this one passes Nothing instead of
            ' top_photo_light.
            Me.AddTopIcon("File", Me.Language.GetString("tbFileForm_Icon_Text.Tag"), My.Resources.top_photo, GetType(FileForm), New Size(75, 48), Nothing, Nothing, Nothing)
        Else
            Me.AddTopIcon("File", Me.Language.GetString("tbFileForm_Icon_Text.Tag"), My.Resources.top_photo, GetType(FileForm), New Size(75, 48), My.Resources.top_photo_light, Nothing, Nothing)
        End If

        '读书
        Me.AddTopIcon("iBook", Me.Language.GetString("tbBookForm_Icon_Text.Tag"), My.Resources.top_ebook, GetType(BookForm), New Size(75, 48), My.Resources.top_ebook_light, Nothing, Nothing)

        '更多
        Dim btnmore As tbRadioButton = Me.AddTopIcon("BooksSourceForm", Me.Language.GetString("tbmBooksSourceForm_Icon_Text.Tag"), My.Resources.top_more, GetType(BooksSourceForm), New Size(75, 48), Nothing, Nothing, Nothing)

        '如果有更多新功能
        If IniSetting.GetMoreShowNew() Then
            ' The more icon shows its new marker while the setting reports it; the "全部" branch in
            ' the checked handler clears it.
            btnmore.tbShowNew = True
        End If

        Me.SetTitle()
        ProcForm.Instance().SetNotifyIconText(Me.Text)
        ' ShowNoDevice(False) runs only for a connected device; otherwise the no-device state is
        ' left as it is.
        If mDevice IsNot Nothing AndAlso mDevice.IsConnected Then
            Me.ShowNoDevice(False)
        End If
        LanguageInterface.Instance().InitLanguageMenu(tsmiSelectLang)
        ' Checking the first entry of mTopIcons makes the initial selection. DoEvents then
        ' processes pending window messages before the method returns.
        SetIcon(mTopIcons(0), True)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' 标题栏
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTitle()
        ' The parts are joined with no separators. Version.ToString(3) gives major.minor.build,
        ' for example "1.2.3", and the device name is appended only when it is non-empty.
        If mDevice Is Nothing OrElse String.IsNullOrEmpty(mDevice.DeviceName) Then
            Me.Text = String.Concat("quameVik ", Me.Language.GetString("设备未连接"), My.Application.Info.Version.ToString(3))
        Else
            Me.Text = String.Concat("quameVik ", Me.Language.GetString("设备已连接"), My.Application.Info.Version.ToString(3), mDevice.DeviceName)
        End If
    End Sub

    ''' <summary>
    ''' 设置语言
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()
        ' The base implementation runs first, then these strings are set. Each menu item gets
        ' "..." appended to its localized text.
        MyBase.SetInterface()

        Me.tsmHelp.Text = String.Concat(Me.Language.GetString("tsmAbout.Text"), "...")
        Me.tsmUpdate.Text = String.Concat(Me.Language.GetString("Visionup.Text"), "...")
        Me.tsmiSelectLang.Text = String.Concat(Me.Language.GetString("tsmiSelectLang.Text"), "...")
        Me.tsmAbout.Text = String.Concat(Me.Language.GetString("tsmAbout.Text"), "...")

        Me.btn_minimize.tbToolTip = Me.Language.GetString("tbButton_MinimizeWindow.Tag")
        Me.btn_normal.tbToolTip = Me.Language.GetString("tbButton_NormalWindow.Tag")
        Me.btn_close.tbToolTip = Me.Language.GetString("tbButton_CloseWindow.Tag")
        Me.btn_more.tbToolTip = Me.Language.GetString("tbButton_MoreMenu.Tag")
        Me.btn_setting.tbToolTip = Me.Language.GetString("tbButton_Setting.Tag")
    End Sub

End Class
End Namespace
