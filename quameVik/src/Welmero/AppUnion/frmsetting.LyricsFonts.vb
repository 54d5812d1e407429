' Loads the lyrics display settings from IniSetting into this settings form's font, color, check
' box and opacity controls, and applies a language change. Each Create… method fills its list
' before selecting the stored value, and every loader falls back to a fixed default when the
' stored string is empty. The color swatches, the Default button and the Apply button change the
' controls afterwards; Apply hands them to SaveSetting. ApplyLanguage stores a newly chosen
' language and, if the user agrees, closes the forms and starts a new process with the "restart"
' argument.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class frmsetting
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' ApplyLanguage casts this to MainForm to close it, so it must hold an object that is also a
    ''' MainForm.
    ''' </summary>
    Dim m_app As IApplication

    Private Sub ApplyLanguage()
        Try
            Dim currentLang As String = IniSetting.GetLanguage()
            Dim selectedLang As String = ""

            ' Finds the language whose display name equals the combo box text; the first match
            ' wins.
            For Each lang As LangInfo In Language.Languages
                If lang.LangDisplayName = cbxLanguage.Text Then
                    selectedLang = lang.LangName
                    Exit For
                End If
            Next

            If currentLang <> selectedLang Then
                ' The new language is written before the prompt, so it stays stored even when the
                ' user answers No.
                IniSetting.SetLanguage(selectedLang)
                If MessageBox.Show(Language.GetString("UI_INFO_RestartApp"), Language.GetString("UI_INFO_Tips"), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ' The restart flag is set on the application before the main form is closed.
                    m_app.IsRestart = True
                    Me.Hide()
                    Me.Close()
                    CType(m_app, MainForm).Close()

                    ' The new process is started only after both forms have been told to close.
                    Dim proc As New Process
                    proc.StartInfo.FileName = Folder.AppFolder & "Welmero.exe"
                    proc.StartInfo.Arguments = "restart"
                    proc.Start()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "CreateFontList"
    'Create Lyric Font List
    Private Sub CreateFontList()
        Dim SelectedFontIndex As Integer
        Dim SelectedFontName As String

        Dim OneFontFamily As System.Drawing.FontFamily
        Dim OneFontCollection As System.Drawing.Text.InstalledFontCollection
        Dim IndexFontFamily As Integer
        Dim FontCollection() As System.Drawing.FontFamily

        ' Every installed family name is added, in the order the collection returns them.
        OneFontCollection = New System.Drawing.Text.InstalledFontCollection
        FontCollection = OneFontCollection.Families

        For IndexFontFamily = 0 To FontCollection.Length - 1
            OneFontFamily = FontCollection(IndexFontFamily)

            Me.cboFontFamily.Items.Add(OneFontFamily.Name)
        Next

        SelectedFontName = ""
        SelectedFontName = IniSetting.GetLyricsFont()
        ' "Default" is found by IndexOf only if an item has exactly that name; otherwise the index
        ' is -1 and the first family is selected.
        If SelectedFontName.Length = 0 Then SelectedFontName = "Default"

        SelectedFontIndex = Me.cboFontFamily.Items.IndexOf(SelectedFontName)

        ' Setting SelectedIndex to 0 throws when no families were added; the Try absorbs that.
        Try
            If SelectedFontIndex >= 0 Then
                Me.cboFontFamily.SelectedIndex = Val(SelectedFontIndex)
            Else
                Me.cboFontFamily.SelectedIndex = 0
            End If
        Catch ex As System.Exception
        End Try
    End Sub
#End Region

    Private Sub CreateFontSizeList()
        Dim FontSize As Integer
        Dim SelectedFontSize As String

        FontSize = 16

        ' Adds the whole numbers 16 through 96, which is 81 entries; the loop stops once FontSize
        ' reaches 97.
        Do
            Me.cboFontSize.Items.Add(FontSize)
            FontSize = FontSize + 1

            If FontSize > 96 Then
                SelectedFontSize = ""
                Exit Do
            End If

        Loop

        SelectedFontSize = IniSetting.GetLyricsFontSize()

        ' An empty stored size falls back to 48, which is in the list.
        If SelectedFontSize.Length = 0 Then
            SelectedFontSize = CStr(48)
        End If

        SetComboBoxText(Me.cboFontSize, SelectedFontSize)
    End Sub

    'font color
    Private Sub CreateFontColorList()
        Dim value As String

        Me.cboFontColor.Items.Add(Language.GetString("UI_LIGHT_YELLOW"))
        Me.cboFontColor.Items.Add(Language.GetString("UI_WHITE"))
        Me.cboFontColor.Items.Add(Language.GetString("UI_BLACK"))
        Me.cboFontColor.Items.Add(Language.GetString("UI_RANDOM_COLOR"))
        Me.cboFontColor.Items.Add(Language.GetString("UI_ORIGINAL_COLOR"))

        value = ""
        value = IniSetting.GetLyricsFontColor()
        ' The stored value is an enum member name; an empty one means LightYellow.
        If value.Length = 0 Then value = GuiMessageEnum.LightYellow.ToString

        ' Turns the enum name into the localized caption shown in the list; an unrecognized value
        ' is passed on unchanged.
        If value = GuiMessageEnum.LightYellow.ToString Then
            value = Language.GetString("UI_LIGHT_YELLOW")
        ElseIf value = GuiMessageEnum.Black.ToString Then
            value = Language.GetString("UI_BLACK")
        ElseIf value = GuiMessageEnum.RandomColor.ToString Then
            value = Language.GetString("UI_RANDOM_COLOR")
        ElseIf value = GuiMessageEnum.White.ToString Then
            value = Language.GetString("UI_WHITE")
        ElseIf value = GuiMessageEnum.OriginalColor.ToString Then
            value = Language.GetString("UI_ORIGINAL_COLOR")
        End If

        SetComboBoxText(cboFontColor, value)
    End Sub

    'bolder color
    Private Sub setShowBolder()
        Dim value As String

        value = ""
        value = IniSetting.GetLyricsShowBolder()

        If value.Length = 0 Then value = "false"

        ' Only the exact lowercase "true" checks the box; any other text leaves it unchecked.
        chkBolderColor.Checked = IIf(value = "true", True, False)
    End Sub

    Private Sub setBolderColor()
        Dim value As String

        value = ""
        value = IniSetting.GetLyricsBolderColor()

        If value.Length > 0 Then
            Dim strLine() As String
            Dim strSeparator() As String
            strSeparator = New String() {" ", ",", "Color"}

            strLine = value.Split(strSeparator, StringSplitOptions.None)
            ' Needs exactly four pieces, reading pieces 1 to 3 as red, green and blue with alpha
            ' 255; for example "255 10,20,30" gives an opaque 10, 20, 30. With any other count,
            ' the swatch keeps its current color.
            If strLine.Length = 4 Then
                cboBolderColor.BackColor = Color.FromArgb(255, CInt(Val(strLine(1))), CInt(Val(strLine(2))), CInt(Val(strLine(3))))
            End If
        Else
            cboBolderColor.BackColor = Color.Black
        End If
    End Sub

    'bg
    Private Sub setShowBackground()
        Dim value As String

        value = ""
        value = IniSetting.GetLyricsShowBackground()
        If value.Length = 0 Then value = "false"

        ' Unlike the border check box, only the exact "false" unchecks this one; any other
        ' non-empty text checks it.
        chkBackgroundColor.Checked = IIf(value = "false", False, True)
    End Sub

    Private Sub setBgcolor()
        Dim value As String

        value = ""
        value = IniSetting.GetLyricsBackgroundColor()

        If value.Length > 0 Then
            Dim strline() As String
            Dim strSeparator() As String
            strSeparator = New String() {" ", ",", "Color"}
            strline = value.Split(strSeparator, StringSplitOptions.None)
            If strline.Length = 4 Then
                cboBackgroundColor.BackColor = Color.FromArgb(255, CInt(Val(strline(1))), CInt(Val(strline(2))), CInt(Val(strline(3))))
            End If
        Else
            cboBackgroundColor.BackColor = Color.DimGray
        End If
    End Sub

#Region "Background"
    'Lyric Font Opacity
    Private Sub setFontOpacity()
        Dim value As String

        value = ""
        value = IniSetting.GetLyricsFontOpacity()

        If value.Length = 0 Then value = "235"

        ' Val returns a Double that is converted on assignment; a number outside the track bar's
        ' Minimum to Maximum range makes the assignment throw.
        Me.tkbOpacityFont.Value = Val(value)
    End Sub

    'Lyric Background Opacity
    Private Sub setBgOpacity()
        Dim value As String

        value = ""
        value = IniSetting.GetLyricsBackgroundOpacity()

        If value.Length = 0 Then value = "80"

        Me.tkbOpacityBg.Value = Val(value)
    End Sub
#End Region

    Private Sub cboBolderColorSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBolderColor.Click
        Dim colorDlg As ColorDialog

        ' A fresh dialog is created each time and not seeded with the current swatch color; Cancel
        ' leaves everything unchanged.
        colorDlg = New ColorDialog

        If colorDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            cboBolderColor.BackColor = colorDlg.Color
            ' SettingChanged is called only when a color was accepted.
            Me.SettingChanged()
        End If
    End Sub

    Private Sub cboBackgroundColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackgroundColor.Click
        Dim colorDlg As ColorDialog

        colorDlg = New ColorDialog

        If colorDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            cboBackgroundColor.BackColor = colorDlg.Color
            SettingChanged()
        End If
    End Sub

    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefault.Click
        ' Only the controls are reset; nothing is stored until Apply. These border values, checked
        ' and DimGray, are not the ones used on load when nothing is stored, which are unchecked
        ' and Black.
        With Me
            .cboFontFamily.Text = "Default"
            .cboFontSize.Text = "48"
            SetComboBoxText(.cboFontColor, Language.GetString("UI_LIGHT_YELLOW"))

            .chkBolderColor.Checked = True
            .cboBolderColor.BackColor = Color.DimGray
            .chkBackgroundColor.Checked = False

            .cboBackgroundColor.BackColor = Color.DimGray
            .tkbOpacityFont.Value = 235
            .tkbOpacityBg.Value = 80
        End With
    End Sub

    Private Sub btnSetComplete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApply.Click
        ' The Apply button is disabled only after SaveSetting returns.
        SaveSetting()
        Me.btnApply.Enabled = False
    End Sub
End Class
End Namespace
