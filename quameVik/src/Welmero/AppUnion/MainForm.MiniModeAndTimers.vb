' Switches the main window into a compact mini window, drags a splitter line to resize the first
' column of the main table layout, runs a tick-counting scheduler for startup and periodic tasks,
' animates the tray icon, and builds the language menu. The three mouse handlers share mouseSplit
' and one panel named "m_Split", which is created on the first press and then reused; releasing
' the mouse writes the panel's position back into the column width. WorkTimer counts ticks in
' tbRunTime and runs at most one task per tick, with earlier branches taking priority.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class MainForm
        Inherits tbBaseGuiForm
        Implements IApplication

        Private isExit As Boolean
        Private mouseFocusColor As Color
        Private mouseSplit As Boolean
        Private tlmWidth As Integer
        Private tbRunTime As Double
        Private needCheck As Boolean
        Private checkNumber As Integer
        Private mFrmMini As frmMini
        Private downloadSuccess As Boolean
        Private loginSuccess As Boolean

        Private Sub BtnNormalToMini(ByVal sender As Object, ByVal e As EventArgs) Handles btn_NormalToMini.Click
            SetMiniMode(True)
            ' The mini window is created once and reused on later switches.
            If Me.mFrmMini Is Nothing Then
                Me.mFrmMini = New frmMini(Me)
                ' Removing the handler before adding it keeps exactly one subscription.
                RemoveHandler Me.mFrmMini.VoiceValueChanged, AddressOf tbPlayer_VoiceValueChanged
                AddHandler Me.mFrmMini.VoiceValueChanged, AddressOf tbPlayer_VoiceValueChanged
            End If
            ' The lyric checkbox is synced with the player on every switch, not only when the
            ' window is created.
            CType(Me.mFrmMini.chkLRC, tbImageCheckBox).Checked = Me.tbPlayer.tbShowLRC
            Me.Hide()
            Me.mFrmMini.Show()
            Me.mFrmMini.Activate()
            Me.mFrmMini.Focus()
        End Sub

        Private Sub tlMainPanel_MouseDown(ByVal sender As Object, _
             ByVal e As MouseEventArgs)
            If e.Button <> MouseButtons.Left Then
                Exit Sub
            End If
            mouseSplit = True
            ' An existing splitter panel is repositioned and shown instead of a second one being
            ' added.
            If Me.Controls.ContainsKey("m_Split") = True Then
                With Me.Controls("m_Split")
                    .Height = Me.tlMainPanel.ClientRectangle.Height - 4
                    .Top = Me.tlMainPanel.Top + 2
                    ' Worked example: tlMainPanel.Left 10, column width 200 and e.X 5 place the
                    ' line at 214.
                    .Left = CInt(Me.tlMainPanel.Left + Me.tlMainPanel.ColumnStyles(0).Width + e.X - 1)
                    .BringToFront()
                    .Visible = True
                End With
                Exit Sub
            End If
            Dim mSplit As Panel = New Panel
            With mSplit
                .Name = "m_Split"
                .BackColor = mouseFocusColor
                .Width = 3
                .Height = Me.tlMainPanel.ClientRectangle.Height - 4
                .Top = Me.tlMainPanel.Top + 2
                .Left = CInt(Me.tlMainPanel.Left + Me.tlMainPanel.ColumnStyles(0).Width + e.X - 1)
            End With
            Me.Controls.Add(mSplit)
            Me.Controls("m_Split").BringToFront()
            Me.Controls("m_Split").Visible = True
        End Sub

        Private Sub tlMainPanel_MouseMove(ByVal sender As Object, _
             ByVal e As MouseEventArgs)
            Dim nLeft As Integer
            If mouseSplit = True Then
                If e.Button = MouseButtons.Left Then
                    nLeft = CInt(Me.tlMainPanel.Left + Me.tlMainPanel.ColumnStyles(0).Width + e.X - 1)
                    ' The line moves only while nLeft stays in the range from tlmWidth up to the
                    ' client width minus tlmWidth; with tlmWidth 150 and width 800, accepted
                    ' values are 150 through 649.
                    If nLeft >= tlmWidth AndAlso nLeft < Me.tlMainPanel.ClientRectangle.Width - tlmWidth Then
                        Me.Controls("m_Split").Left = nLeft
                    End If
                End If
            End If
        End Sub

        Private Sub tlMainPanel_MouseUp(ByVal sender As Object, _
            ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then
                mouseSplit = False
                Me.Controls("m_Split").Visible = False
                ' The new column width is the splitter's left edge minus 4, so a line at 214 gives
                ' a column 210 wide.
                tlMainPanel.ColumnStyles(0).Width = Me.Controls("m_Split").Left - 4
            End If
        End Sub

        Private Sub TrimWorkingSet()
            Dim processHandle As IntPtr = NativeMethods.GetCurrentProcess()
            ' Passing -1 for both sizes asks Windows to trim the process working set.
            NativeMethods.SetProcessWorkingSetSize(processHandle, -1, -1)
        End Sub

        Private Sub WorkTimer(ByVal sender As Object, _
             ByVal e As EventArgs)
            Dim pluginLogin As IPluginLogin
            Try
                tbRunTime += 1

                ' Each branch exits, so a tick matching several conditions runs only the first. At
                ' tick 3600 the version search wins and the score branch is skipped; at tick 4200
                ' a pending trim can also pre-empt it.
                If tbRunTime = 1 Then
                    DoStartupTask()
                    Exit Sub
                ElseIf tbRunTime = 2 Then
                    Me._pluginLogin.CheckLogin()
                    Exit Sub
                ElseIf downloadSuccess AndAlso ((loginSuccess AndAlso tbRunTime Mod 7 = 0) OrElse tbRunTime Mod 61 = 0) Then
                    Me.TrimWorkingSet()
                    loginSuccess = False
                    Exit Sub
                ElseIf tbRunTime = 10 Then
                    LoadUserPlugin()
                    Exit Sub
                ElseIf tbRunTime = 15 OrElse tbRunTime = 52 Then
                    ' Login is re-checked at ticks 15 and 52 only if the user is not yet logged
                    ' in.
                    If Me._pluginLogin.IsLogin = False Then
                        Me._pluginLogin.CheckLogin()
                    End If
                    Exit Sub
                ElseIf tbRunTime = 20 Then
                    SearchModules(Me)
                    Exit Sub
                ElseIf tbRunTime = 25 Then
                    InitialUserSettings()
                    Exit Sub
                ElseIf tbRunTime = 30 OrElse tbRunTime Mod 3600 = 0 Then
                    SearchNewVersion(False)
                    Exit Sub
                ElseIf tbRunTime Mod 600 = 0 Then
                    ' Every 600th tick not claimed by an earlier branch, the login plugin found
                    ' through GetPlugin records a login score.
                    pluginLogin = CType(Me.GetPlugin(GetType(IPluginLogin)), IPluginLogin)
                    pluginLogin.AddScore(ScoreAction.Login, ScoreAction.Login.ToString())
                End If
            Catch ex As Exception
                ' Exceptions are logged so a failing task does not stop later ticks.
                Common.Log(ex.ToString())
            End Try
        End Sub

        Private Sub AnimateCheckingIcon(ByVal sender As Object, _
             ByVal e As EventArgs)
            If needCheck = True Then
                ' checkNumber cycles 1, 2, 3, 4 and back to 1. A value outside that range matches
                ' no case, so the icon stays unchanged.
                Select Case checkNumber
                    Case 1
                        mNotefyIcon.Icon = My.Resources.welmero_check1
                        checkNumber = 2
                    Case 2
                        mNotefyIcon.Icon = My.Resources.welmero_check2
                        checkNumber = 3
                    Case 3
                        mNotefyIcon.Icon = My.Resources.welmero_check3
                        checkNumber = 4
                    Case 4
                        mNotefyIcon.Icon = My.Resources.welmero_check4
                        checkNumber = 1
                End Select
            Else
                ' Once checking ends, the default icon is restored and the animation timer stops
                ' itself.
                mNotefyIcon.Icon = My.Resources.welmero
                tmrUpgrade.Stop()
            End If
        End Sub

        Private Sub BtnLanguageClick(ByVal sender As Object, _
             ByVal e As EventArgs)
            Dim menuItemEx As ToolStripMenuItem
            menuItemEx = CType(sender, ToolStripMenuItem)
            For Each lang As LangInfo In Me.Language.Languages
                ' Items are matched by Name, which InitialLanguages sets to the language's
                ' LangName.
                If lang.LangName = menuItemEx.Name Then
                    ' The culture changes before the prompt, whatever the user answers.
                    ChangeCulture(lang.LangName)

                    If MessageBox.Show(Me.Language.GetString("@DLGMsg"), Me.Language.GetString("@DLGCap"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                        Me.isExit = True
                        Me.Close()
                        Dim installerProcess As New Process()
                        ' The installer is started after Close, with the argument "WorkPath:".
                        installerProcess.StartInfo.FileName = Folder.AppFolder & "Installer.exe"
                        installerProcess.StartInfo.Arguments = "WorkPath:"
                        installerProcess.Start()
                    End If
                    Exit For
                End If
            Next
        End Sub

        Private Sub InitialLanguages()
            Dim item As ToolStripMenuItem
            Try
                Me.tsmiSelectLang.DropDownItems.Clear()
                For Each lang As LangInfo In Me.Language.Languages
                    ' Keying items by LangName skips duplicates, so the first entry for a name
                    ' wins.
                    If Me.tsmiSelectLang.DropDownItems.ContainsKey(lang.LangName) = False Then
                        item = New ToolStripMenuItem(lang.LocalName, Nothing, New EventHandler(AddressOf BtnLanguageClick), lang.LangName)
                        Me.tsmiSelectLang.DropDownItems.Add(item)
                    End If
                Next
                ' Marks the current language. If it has no item, the exception is swallowed and
                ' nothing is checked.
                DirectCast(Me.tsmiSelectLang.DropDownItems(Me.Language.CurrentLanguage.LangName), ToolStripMenuItem).Checked = True
            Catch ex As Exception

            End Try
        End Sub
    End Class
End Namespace
