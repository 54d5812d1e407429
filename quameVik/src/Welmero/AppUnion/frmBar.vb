Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
''' <summary>
''' The tool bar over the desktop lyrics, shown while the mouse is over them: lock the lyrics in
''' place, open the lyric settings, close the lyrics. It tells the lyrics window when the mouse
''' is on it (MouseEnterForm) and when the mouse has left it (MouseLeaveForm).
''' </summary>
Public Class frmBar
    Inherits Form

    Public Event MouseLeaveForm As EventHandler

    Private ReadOnly mApplication As IApplication
    Private ReadOnly mLyrics As LyricsDrawDouble
    Private mMouseEnterForm As Boolean
    Private WithEvents btnLock As Button
    Private WithEvents btnSetting As Button
    Private WithEvents btnClose As Button

    Public Sub New(ByVal app As IApplication, ByVal lyrics As LyricsDrawDouble)
        mApplication = app
        mLyrics = lyrics
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.StartPosition = FormStartPosition.Manual
        Me.BackColor = Color.FromArgb(64, 64, 64)
        Dim panel As New FlowLayoutPanel()
        panel.Dock = DockStyle.Fill
        panel.Padding = New Padding(2)
        btnLock = NewButton("LyricsBar.Lock")
        btnSetting = NewButton("LyricsBar.Setting")
        btnClose = NewButton("LyricsBar.Close")
        panel.Controls.AddRange(New Control() {btnLock, btnSetting, btnClose})
        Me.Controls.Add(panel)
        Me.ClientSize = New Size(btnLock.Width * 3 + 16, btnLock.Height + 8)
        For Each c As Control In New Control() {panel, btnLock, btnSetting, btnClose}
            AddHandler c.MouseEnter, AddressOf OnPartMouseEnter
            AddHandler c.MouseLeave, AddressOf OnPartMouseLeave
        Next
    End Sub

    Private Function NewButton(ByVal key As String) As Button
        Dim btn As New Button()
        btn.Text = mApplication.Language.GetString(key)
        btn.Size = New Size(64, 24)
        btn.FlatStyle = FlatStyle.Flat
        btn.ForeColor = Color.White
        Return btn
    End Function

    ''' <summary>True while the mouse is over the bar (the lyrics window sets it too).</summary>
    Public Property MouseEnterForm() As Boolean
        Get
            Return mMouseEnterForm
        End Get
        Set(ByVal value As Boolean)
            mMouseEnterForm = value
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        mMouseEnterForm = True
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        OnPartMouseLeave(Me, e)
    End Sub

    Private Sub OnPartMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        mMouseEnterForm = True
    End Sub

    ' leaving a button for the bar itself is no leaving
    Private Sub OnPartMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        If Me.Bounds.Contains(Control.MousePosition) Then Return
        mMouseEnterForm = False
        RaiseEvent MouseLeaveForm(Me, EventArgs.Empty)
    End Sub

    Private Sub btnLock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLock.Click
        mLyrics.LockLrc = Not mLyrics.LockLrc
        btnLock.FlatAppearance.BorderColor = If(mLyrics.LockLrc, Color.Orange, Color.White)
    End Sub

    Private Sub btnSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetting.Click
        Dim frm As New frmsetting(mApplication, FunctionKey.SettingsBtn_Click)
        frm.ShowDialog()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Dim plugin As IPluginLyrics = CType(mApplication.GetService(GetType(IPluginLyrics)), IPluginLyrics)
        If plugin IsNot Nothing Then plugin.CloseLrc(New ClickEventArgs(ClickType.Button))
    End Sub
End Class
End Namespace
