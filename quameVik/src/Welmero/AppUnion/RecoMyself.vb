Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' The page of the music tree that recommends songs to the user: the music service's songs of
''' the artist the user played last (or added last), shown in a browser page.
''' </summary>
Public Class RecoMyself
    Inherits tbBaseGuiForm

    ''' <summary>The key of the page's tree node (funcMusic makes the node under it).</summary>
    Public Const NodeKey As String = "String_217846"

    Private ReadOnly mApplication As IApplication
    Private ReadOnly mBrowser As New tbWebBrowserEx()

    Public Sub New(ByVal application As IApplication, ByVal functionMappingKey As FunctionKey)
        mApplication = application
        Me.Initialize(functionMappingKey)
        Me.Language = application.Language
        Me.Name = NodeKey
        Me.TopLevel = False
        Me.FormBorderStyle = FormBorderStyle.None
        mBrowser.Dock = DockStyle.Fill
        Me.Controls.Add(mBrowser)
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then mBrowser.Navigate(WebUrl.ServerHost & "/music/search?key=" & HttpUtility.UrlEncode(FavouriteArtist()))
    End Sub

    ''' <summary>The artist of the song played last, else of the song added last ("" when none).</summary>
    Private Function FavouriteArtist() As String
        Try
            Dim db As MusicDB = MusicDB.Instance()
            Dim played As List(Of MusicInfo) = db.Get_PlayRecord_Recent()
            If played IsNot Nothing AndAlso played.Count > 0 Then Return played(0).Artist & ""
            Dim added As List(Of MusicInfo) = db.GetAll_MusicInfo(, , , "", , 1)
            If added IsNot Nothing AndAlso added.Count > 0 Then Return added(0).Artist & ""
        Catch ex As Exception
            Common.Log("RecoMyself " & ex.Message)
        End Try
        Return ""
    End Function
End Class
End Namespace
