' Splash window whose status text lives in a label; loading it fixes the size, builds the version
' caption and copies the status into the title.
Namespace Welmero.AppUnion
Public Class SplashForm
    Public Property Status() As String
        Get
            Return lblStatus.Text
        End Get
        Set(ByVal value As String)
            lblStatus.Text = value
        End Set
    End Property

    Private Sub SplashForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CanResizeForm = False

        ' Minor and Build are joined with no separator, so version 2.3.4 shows as "2.[HotFix].34
        ' Beta".
        lblVersion.Text = My.Application.Info.Version.Major & ".[HotFix]." & My.Application.Info.Version.Minor & _
                      My.Application.Info.Version.Build & " Beta"
        ' The title is copied once at load, so later Status changes do not update it.
        Me.Text = lblStatus.Text
        Me.Icon = My.Resources.welmero
    End Sub
End Class
End Namespace
