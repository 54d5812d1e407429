Imports Welmero.Components

Namespace Welmero.AppUnion
''' <summary>
''' A web page shown over the update page (the page of an application to get): a browser that
''' fills its container. Its visibility changes are told to the page that shows it.
''' </summary>
Public Class iPhoneUpdateWebForm
    Inherits tbBaseGuiForm

    Public Delegate Sub ManualVisibilityChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>Called when the page is shown or hidden by the user (the back button).</summary>
    Public VisibilityChanged As ManualVisibilityChanged
    ''' <summary>Called whenever the page is shown or hidden.</summary>
    Public AllVisibilityChanged As ManualVisibilityChanged

    Private ReadOnly mApplication As IApplication
    Private ReadOnly mBrowser As tbWebBrowserEx

    Public Sub New(ByVal application As IApplication, ByVal name As String)
        MyBase.New()
        mApplication = application
        Me.Language = application.Language
        Me.Name = name
        Me.FormBorderStyle = FormBorderStyle.None
        Me.TopLevel = False
        mBrowser = New tbWebBrowserEx()
        mBrowser.Dock = DockStyle.Fill
        mBrowser.ScriptErrorsSuppressed = True
        Me.Controls.Add(mBrowser)
    End Sub

    ''' <summary>Puts the page over the container's other controls.</summary>
    Public Sub ShowTopLevel(ByVal container As Control)
        If Not container.Controls.Contains(Me) Then
            container.Controls.Add(Me)
        End If
        Me.Dock = DockStyle.Fill
        Me.Show()
        Me.BringToFront()
    End Sub

    ''' <summary>Opens the page of an application: its address, and what it is (identifier, version, name).</summary>
    Public Sub ShowGuestUrl(ByVal url As String, ByVal title As String, ByVal identifier As String, ByVal version As String, ByVal appName As String, ByVal isUpdate As Boolean, ByVal extra As String)
        Me.Text = title
        mBrowser.Navigate(url)
        Me.Show()
        Me.BringToFront()
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If AllVisibilityChanged IsNot Nothing Then
            AllVisibilityChanged(Me, e)
        End If
    End Sub

End Class
End Namespace
