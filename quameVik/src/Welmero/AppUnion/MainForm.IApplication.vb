Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class MainForm
    Inherits tbBaseGuiForm
    Implements IApplication

    ' The members of IApplication the pages and plugins call and the other pieces do not hold.

    Private mIsRestart As Boolean

    Public Sub StopWebRadio() Implements IApplication.StopWebRadio
        If radioPlugin IsNot Nothing Then
            radioPlugin.Pause()
        End If
    End Sub

    Public Sub ShowPlayer() Implements IApplication.ShowPlayer
        If isInMiniMode AndAlso miniForm IsNot Nothing Then
            miniForm.Show()
            miniForm.Activate()
            Return
        End If
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        Me.tbPlayer.Visible = True
        Me.Show()
        Me.Activate()
    End Sub

    Public ReadOnly Property StatusLabel() As Label Implements IApplication.StatusLabel
        Get
            Return Me.lblStatus
        End Get
    End Property

    Public Sub SetStatusText(ByVal text As String) Implements IApplication.SetStatusText
        If Me.InvokeRequired Then
            Me.Invoke(New StringCallback(AddressOf SetStatusText), text)
            Return
        End If
        Me.lblStatus.Text = text
    End Sub

    Public Sub ShowMainTipForm(ByVal text As String) Implements IApplication.ShowMainTipForm
        TipsForm.Instanse().ShowForm(text)
    End Sub

    Public Sub ShowMessage(ByVal text As String) Implements IApplication.ShowMessage
        quameVik.tbMessageBox.Show(Me, text, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' A timeout above 0 shows the text as a balloon on the tray icon for that many seconds;
    ''' showStatus also puts it on the status line.
    ''' </summary>
    Public Sub SetMainBalloonTipText(ByVal text As String, ByVal timeout As Integer, ByVal showStatus As Boolean) Implements IApplication.SetMainBalloonTipText
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String, Integer, Boolean)(AddressOf SetMainBalloonTipText), text, timeout, showStatus)
            Return
        End If
        If timeout > 0 AndAlso Not String.IsNullOrEmpty(text) Then
            Me.mNotefyIcon.BalloonTipTitle = Me.Text
            Me.mNotefyIcon.BalloonTipText = text
            Me.mNotefyIcon.ShowBalloonTip(timeout * 1000)
        End If
        If showStatus Then
            Me.lblStatus.Text = text
        End If
    End Sub

    Public Function GetPlugin(ByVal pluginType As Type) As Object Implements IApplication.GetPlugin
        Return GetService(pluginType)
    End Function

    Public Function GetObject(ByVal objectType As Type) As Object Implements IApplication.GetObject
        Return GetService(objectType)
    End Function

    Public Function GetAttacherbyFeatures(ByVal featureType As Type) As Object Implements IApplication.GetAttacherbyFeatures
        Return GetService(featureType)
    End Function

    ''' <summary>The plugins registered now, by the GUID of their interface.</summary>
    Public ReadOnly Property Plugins() As Object Implements IApplication.Plugins
        Get
            Dim dict As New Dictionary(Of Guid, Object)
            For Each t As Type In New Type() {GetType(IPluginPlayer), GetType(IPluginRadio), GetType(IPluginLyrics), GetType(IPluginLogin), _
                                              GetType(IPluginSinaWeiBo), GetType(IPluginWebSite), GetType(IPluginDownloadManager), GetType(IPluginMusicManager)}
                Dim plugin As Object = GetService(t)
                If plugin IsNot Nothing Then
                    dict(t.GUID) = plugin
                End If
            Next
            Return dict
        End Get
    End Property

    Public ReadOnly Property Player() As IPluginPlayer Implements IApplication.Player
        Get
            Return playerPlugin
        End Get
    End Property

    Public ReadOnly Property Radio() As IPluginRadio Implements IApplication.Radio
        Get
            Return radioPlugin
        End Get
    End Property

    Public ReadOnly Property Lyrics() As IPluginLyrics Implements IApplication.Lyrics
        Get
            Return lyricsPlugin
        End Get
    End Property

    Public ReadOnly Property DownloadHelper() As Object Implements IApplication.DownloadHelper
        Get
            Return CoreDownloadHelper.Instance(Me)
        End Get
    End Property

    ''' <summary>
    ''' The page of the play list being played (the music pages name their play lists after
    ''' themselves); the page shown now when none is.
    ''' </summary>
    Public ReadOnly Property PlayListForm() As Object Implements IApplication.PlayListForm
        Get
            Dim player As IWMPPlayer = TryCast(playerPlugin, IWMPPlayer)
            If player IsNot Nothing AndAlso player.CurrentUserPlaylist IsNot Nothing AndAlso pnlFormContainer.Controls.ContainsKey(player.CurrentUserPlaylist.Name) Then
                Return pnlFormContainer.Controls(player.CurrentUserPlaylist.Name)
            End If
            Return ActiveChildForm
        End Get
    End Property

    Private ReadOnly Property IApplication_MainForm() As Object Implements IApplication.MainForm
        Get
            Return Me
        End Get
    End Property

    ''' <summary>Set before closing to restart: the window then closes for good instead of going to the tray.</summary>
    Public Property IsRestart() As Boolean Implements IApplication.IsRestart
        Get
            Return mIsRestart
        End Get
        Set(ByVal value As Boolean)
            mIsRestart = value
            If value Then
                isExiting = True
            End If
        End Set
    End Property

    Private ReadOnly Property IApplication_Language() As LanguageInterface Implements IApplication.Language
        Get
            Return Me.Language
        End Get
    End Property

    Public ReadOnly Property MainTreeView() As tbTreeView Implements IApplication.MainTreeView
        Get
            Return Me.tvwMain
        End Get
    End Property

    Public ReadOnly Property SelectedNode() As tbTreeNode Implements IApplication.SelectedNode
        Get
            Return Me.tvwMain.SelectedNode
        End Get
    End Property

    ''' <summary>The window has one tree; the plugin pages and the manage pages put their nodes in it too.</summary>
    Public ReadOnly Property tbPluginTreeView() As tbTreeView Implements IApplication.tbPluginTreeView
        Get
            Return Me.tvwMain
        End Get
    End Property

    Public ReadOnly Property tvwManage() As tbTreeView Implements IApplication.tvwManage
        Get
            Return Me.tvwMain
        End Get
    End Property

End Class
End Namespace
