' Handles the main window's page switching, the title-bar restore button, the layout of hosted
' pages, the choice between closing and hiding on close, and the shutdown sequence, and registers
' the player, radio, microblog and login plugins in a shared service container. Closing runs
' through MainForm_FormClosing. It raises MainFormClosingEvent, forces an exit for shutdown,
' task-manager or None reasons, and otherwise asks CheckClosingFromSetting whether to hide,
' minimise or cancel. Only an uncancelled close goes on to BackUpDatabaseBeforeExit, the killing
' of tracked media processes and the stop of the install-monitor thread.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Threading
Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace Welmero.AppUnion
Partial Public Class MainForm
    Inherits tbBaseGuiForm

#Region "字段"

    ''' <summary>
    ''' The Init methods register each plugin here under its interface type;
    ''' ServiceContainer.AddService throws if a type is already registered, so each Init method can
    ''' run only once per container.
    ''' </summary>
    Private pluginServices As ServiceContainer
    Private playerPlugin As IPluginPlayer
    Private radioPlugin As IPluginRadio
    Private weiBoPlugin As IPluginSinaWeiBo

    ''' <summary>
    ''' Set when a close request arrives already cancelled, for example by a MainFormClosingEvent
    ''' handler.
    ''' </summary>
    Private closeCancelled As Boolean
    ''' <summary>
    ''' Set when a Windows shutdown, a task-manager close or a None reason forces the close; the
    ''' close-action setting is then skipped and the temp folder is cleared.
    ''' </summary>
    Private isExiting As Boolean

    Private installMonitorThread As Thread
    Private miniForm As frmMini
    ''' <summary>
    ''' Becomes True at the first selection of a checked tree node and is not reset in this file.
    ''' </summary>
    Private pageSelected As Boolean
    Private formClosingHandler As FormClosingEventHandler

#End Region

#Region "UI事件"

#Region "标题栏"

    ''' <summary>
    ''' Matches the button to the window state: caption from localised string "35" or "36", the
    ''' restore or normal image, and the mini window hidden in both cases; any other state, such as
    ''' Minimized, leaves the button unchanged.
    ''' </summary>
    Private Sub btn_normal_Click(ByVal sender As Object, ByVal e As EventArgs)

        If WindowState = FormWindowState.Maximized Then

            If Language IsNot Nothing Then

                btn_normal.Text = Language.GetString("35")

            End If


            If miniForm IsNot Nothing Then
                miniForm.Hide()
            End If


            btn_normal.tbBackgroundImage = My.Resources.btn_restore

            btn_normal.tbBackgroundImageState = ImageState.MouseOver


        ElseIf WindowState = FormWindowState.Normal Then

            If Language IsNot Nothing Then

                btn_normal.Text = Language.GetString("36")

            End If


            If miniForm IsNot Nothing Then
                miniForm.Hide()
            End If


            btn_normal.tbBackgroundImage = My.Resources.btn_normal

            btn_normal.tbBackgroundImageState = ImageState.MouseOver

        End If

    End Sub

#End Region

#Region "布局"

    ''' <summary>
    ''' Before the window region changes, each hosted Panel or Form is moved to the container's
    ''' top-left and sized to the container; Continue For skips other controls, so they keep their
    ''' own size.
    ''' </summary>
    Private Sub MainForm_BeforeRegionChange(ByVal sender As Object, ByVal e As System.EventArgs)

        For Each m As Control In pnlFormContainer.Controls

            If TypeOf m Is Panel Then

                m.Location = New Point(0, 0)

            ElseIf TypeOf m Is Form Then

                m.Location = New Point(0, 0)

            Else

                Continue For

            End If

            m.Size = pnlFormContainer.Size

        Next

    End Sub

#End Region

#Region "Tree切换Form"

    Private Sub tvTree_SelectedIndexChanged(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)

        ' Unchecked nodes switch nothing and leave pageSelected unchanged.
        If e.Node.Checked Then

            pageSelected = True

        Else

            Return

        End If

        ' The page named as the node wins; else the first page whose name begins the node's name
        ' (case-insensitive, in Controls order), so the local "VIDEO_DB" node does not open the
        ' web "Video" page.
        Dim exactForm As Control = If(pnlFormContainer.Controls.ContainsKey(e.Node.Name), pnlFormContainer.Controls(e.Node.Name), Nothing)
        ' Example: a node "MusicLocal" with no page of that exact name matches a page named
        ' "Music", because "musiclocal" starts with "music".
        For Each eForm As Control In pnlFormContainer.Controls

            If eForm Is exactForm OrElse (exactForm Is Nothing AndAlso e.Node.Name.ToLower.StartsWith(eForm.Name.ToLower)) Then

                eForm.Location = New Point(0, 0)

                eForm.Size = pnlFormContainer.ClientRectangle.Size

                ' A hidden page is sent to the back before Show so it does not cover the current
                ' page; DoEvents then lets it paint before BringToFront raises it.
                If Not eForm.Visible Then

                    eForm.SendToBack()
                    eForm.Show()

                End If

                Application.DoEvents()

                eForm.BringToFront()

                ' Passes the page as sender to the activation handler, and Return stops at the
                ' first matching page.
                MainForm_ActivatedClick(eForm, New EventArgs)

                Return

            Else

                eForm = Nothing

            End If

        Next

    End Sub

#End Region

#End Region

#Region "关于软件的退出"

    ''' <summary>
    ''' Tells the download manager the app is exiting, backs up the database, asks both background
    ''' workers to cancel, then closes the other open forms.
    ''' </summary>
    Private Sub BackUpDatabaseBeforeExit()

        Dim dm As IPluginDownloadManager = CType(GetService(GetType(IPluginDownloadManager)), IPluginDownloadManager)

        If dm IsNot Nothing Then

            ' The service is cast to IMultiThreadDownload, so the object found must implement that
            ' interface too, or the cast throws.
            CType(dm, IMultiThreadDownload).AppExist()

        End If

        BackUpDatabaseBeforeClose()

        Try

            If bgwCheckUpdate IsNot Nothing AndAlso bgwCheckUpdate.IsBusy Then

                bgwCheckUpdate.CancelAsync()

            End If

        Catch ex As Exception

        End Try

        Try

            If bgwSendData IsNot Nothing AndAlso bgwSendData.IsBusy Then

                bgwSendData.CancelAsync()

            End If

        Catch ex As Exception

        End Try

        ' Walks OpenForms from the last index down to 1 and never touches index 0. Count is
        ' checked again on each pass because closing a form removes it and shifts the indices.
        ' Example: with 4 forms, indices 3, 2 and 1 are tried; if a close drops Count to 2, index
        ' 2 is skipped.
        Dim count As Integer = My.Application.OpenForms.Count

        For aliveWindow As Integer = count - 1 To 1 Step -1

            Try

                If My.Application.OpenForms.Count > aliveWindow Then

                    If My.Application.OpenForms(aliveWindow) IsNot Me AndAlso Not My.Application.OpenForms(aliveWindow).IsDisposed Then

                        My.Application.OpenForms(aliveWindow).Close()

                    End If

                End If

            Catch ex As Exception

            End Try

        Next

    End Sub

    ''' <summary>
    ''' Clears the temp folder once the form has closed, so it is also emptied on paths that did not
    ''' set isExiting.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

        Folder.ClearFolder(Folder.TempFolder)

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        If MainFormClosingEvent IsNot Nothing Then
            MainFormClosingEvent.Invoke(sender, e)
        End If

        ' These reasons clear any cancel and set isExiting, so the user's close setting is never
        ' consulted for them.
        If e.CloseReason = CloseReason.WindowsShutDown OrElse e.CloseReason = CloseReason.TaskManagerClosing OrElse e.CloseReason = CloseReason.None Then

            e.Cancel = False

            Me.isExiting = True

        End If

        ' A cancel still set here came from the closing handlers. The close setting is still
        ' applied: Close and Minize hide the window, and Close also resets frmLogin.Closing.
        If e.Cancel Then

            Me.closeCancelled = True

            Dim action As CloseAction = quameVik.frmAppExist.CheckClosingFromSetting(Me)

            If action = CloseAction.Close Then

                Me.Hide()

                frmLogin.Closing = False

            ElseIf action = CloseAction.Minize Then

                Me.Hide()

            End If

        ElseIf Me.isExiting Then

            Folder.ClearFolder(Folder.TempFolder)

        Else

            ' An ordinary user close. Close hides the window and lets shutdown continue; Minize
            ' and Cancel keep the app running.
            Select Case quameVik.frmAppExist.CheckClosingFromSetting(Me)

                Case CloseAction.Close

                    Me.Hide()

                Case CloseAction.Minize

                    ' Minimised and hidden (in this order: under Mono, minimising a hidden window shows
                    ' it again), with the close cancelled so the app keeps running.
                    Me.WindowState = FormWindowState.Minimized

                    Me.Hide()

                    e.Cancel = True

                Case CloseAction.Cancel

                    e.Cancel = True

            End Select

        End If

        ' Only an uncancelled close reaches the exit steps, and the window is hidden first so the
        ' backup and cleanup run out of view.
        If e.Cancel Then Return

        Me.Hide()

        BackUpDatabaseBeforeExit()

        Application.DoEvents()

        ' Kills each process id recorded by MediaHelper; when a process has already ended,
        ' GetProcessById throws and the empty Catch moves on to the next id.
        If MediaHelper.ListAliveProcess.Count > 0 Then

            For Each id As Integer In MediaHelper.ListAliveProcess

                Try

                    Dim pro As Process = Process.GetProcessById(id)

                    If pro IsNot Nothing Then

                        pro.Kill()

                    End If

                Catch ex As Exception

                End Try

            Next

        End If

        Try

            If installMonitorThread IsNot Nothing AndAlso installMonitorThread.ThreadState <> Threading.ThreadState.Stopped Then

                installMonitorThread.Abort()

            End If

        Catch ex As Exception

        End Try

        Me.CheckServiceVersion()

    End Sub

#End Region

#Region "定制后台服务"

#Region "播放器管理"


    ''' <summary>
    ''' Registers the player as the IPluginPlayer service and as tbPlugins.Player, restores the
    ''' saved play mode to both the plugin and tbPlayer, and subscribes to media, position and state
    ''' changes through IWMPPlayer, which the plugin must implement.
    ''' </summary>
    Private Sub InitPlayManager()

        Me.playerPlugin = New PluginPlayer(Me)

        pluginServices.AddService(GetType(IPluginPlayer), playerPlugin)
        tbPlugins.Player = playerPlugin

        '设置并读取上次的Mode
        playerPlugin.PlayMode = IniSetting.GePlayMode()

        Me.tbPlayer.tbPlayMode = playerPlugin.PlayMode

        AddHandler CType(playerPlugin, IWMPPlayer).CurrentMediaChange, AddressOf Me.tbPlayer_CurrentMediaChanged

        AddHandler CType(playerPlugin, IWMPPlayer).CurrentPositionChange, AddressOf Me.tbPlayer_PlayPositionChanged

        AddHandler CType(playerPlugin, IWMPPlayer).PlayStateChange, AddressOf Me.tbPlayer_PlayState

    End Sub


#End Region

#Region "电台管理"

    ''' <summary>
    ''' Registers the radio plugin under IPluginRadio and subscribes to its album-image, media,
    ''' play-status and download-status changes.
    ''' </summary>
    Private Sub InitRadioManager()

        Me.radioPlugin = New PluginRadio(CType(Me, Components.IApplication))

        Me.pluginServices.AddService(GetType(Components.IPluginRadio), radioPlugin)

        AddHandler radioPlugin.AlbumImageChanged, AddressOf Me._pluginRadio_AlbumImageChanged

        AddHandler radioPlugin.PlayMediaChanged, AddressOf Me._pluginRadio_PlayMediaChanged

        AddHandler radioPlugin.PlayStatusChanged, AddressOf Me._pluginRadio_PlayStatusChanged

        AddHandler radioPlugin.DownLoadStatusChanged, AddressOf Me._pluginRadio_DownLoadStatusChanged

    End Sub

#End Region

#Region "微博和登录管理"

    ''' <summary>
    ''' Registers the microblog plugin in pluginServices; no events are wired for it here.
    ''' </summary>
    Private Sub InitSinaWeiBo()

        Me.weiBoPlugin = New PluginSinaWeiBo(CType(Me, Components.IApplication))

        Me.pluginServices.AddService(GetType(Components.IPluginSinaWeiBo), weiBoPlugin)

    End Sub

    ''' <summary>
    ''' AddScoreEvent is routed to PluginLogin_LoginEvent, the same handler as LoginEvent, so a
    ''' score change is handled like a login.
    ''' </summary>
    Private Sub InitPluginLogin()

        _pluginLogin = New PluginLogin(Me)

        Me.pluginServices.AddService(GetType(Components.IPluginLogin), _pluginLogin)

        RemoveHandler _pluginLogin.LoginEvent, AddressOf PluginLogin_LoginEvent

        AddHandler _pluginLogin.LoginEvent, AddressOf PluginLogin_LoginEvent

        RemoveHandler _pluginLogin.LogoutEvent, AddressOf PluginLogin_LogoutEvent

        AddHandler _pluginLogin.LogoutEvent, AddressOf PluginLogin_LogoutEvent

        RemoveHandler _pluginLogin.AddScoreEvent, AddressOf PluginLogin_LoginEvent

        AddHandler _pluginLogin.AddScoreEvent, AddressOf PluginLogin_LoginEvent

    End Sub

#End Region

#End Region

End Class


End Namespace
