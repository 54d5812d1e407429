Imports Welmero.Components

Namespace Welmero.AppUnion
''' <summary>
''' The card that opens under the user picture of the main window's login bar: the user's name
''' and score when signed in, the sign-in prompt when not. It goes when the mouse has left both.
''' </summary>
Public Class tbLoginInfoForm
    Inherits Form

    Private ReadOnly mApplication As IApplication
    Private ReadOnly mLogin As tbLoginControl
    Private ReadOnly lblInfo As Label
    Private WithEvents tmrHide As Timer
    Private mClosing As Boolean

    Public Sub New(ByVal application As IApplication, ByVal login As tbLoginControl)
        mApplication = application
        mLogin = login
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.TopMost = True
        Me.BackColor = Color.White
        Me.Size = New Size(200, 70)
        lblInfo = New Label()
        lblInfo.Dock = DockStyle.Fill
        lblInfo.Padding = New Padding(8)
        lblInfo.Font = login.tbFontLogin
        Me.Controls.Add(lblInfo)
        tmrHide = New Timer()
        tmrHide.Interval = 500
    End Sub

    ''' <summary>Set while the card is going away; the main window clears it when it hides itself.</summary>
    Public Shadows Property Closing() As Boolean
        Get
            Return mClosing
        End Get
        Set(ByVal value As Boolean)
            mClosing = value
        End Set
    End Property

    Public Sub ShowInfo()
        If mLogin.tbIsLogin Then
            lblInfo.Text = mLogin.tbUserName & vbCrLf & _
                mLogin.tbTextScore & ": " & mLogin.tbScore & vbCrLf & _
                mLogin.tbTextScoreEx & ": " & mLogin.tbScoreUseable
        Else
            lblInfo.Text = mLogin.tbTextNoLogin
        End If
        Me.Location = mLogin.PointToScreen(New Point(0, mLogin.Height))
        mClosing = False
        Me.Show()
        tmrHide.Start()
    End Sub

    Private Sub tmrHide_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrHide.Tick
        Dim mouse As Point = Cursor.Position
        If Me.Bounds.Contains(mouse) OrElse mLogin.RectangleToScreen(mLogin.ClientRectangle).Contains(mouse) Then
            Return
        End If
        mClosing = True
        tmrHide.Stop()
        Me.Hide()
    End Sub
End Class
End Namespace
