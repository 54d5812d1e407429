Imports System.Net
Imports System.Web

Namespace Welmero.AppUnion

''' <summary>
''' Looks for the cover of a song on the program's music service (/music/cover by artist and
''' album or title): shows the picture found, and hands the chosen one over (JustThisPic, the
''' picture's file and the song's name or file). DownLoadImage fetches a cover without asking.
''' </summary>
Public Class ImageSearchForm
    Inherits Welmero.Components.tbBaseGuiForm

    Public Event JustThisPic(ByVal picPath As String, ByVal picName As String)

    Private ReadOnly mApplication As Welmero.Components.IApplication
    Private ReadOnly txtArtist As New TextBox()
    Private ReadOnly txtTitle As New TextBox()
    Private ReadOnly btnSearch As New Button()
    Private ReadOnly btnUse As New Button()
    Private ReadOnly picCover As New PictureBox()
    Private ReadOnly lblState As New Label()
    Private mFoundFile As String

    Public Sub New(ByVal application As Welmero.Components.IApplication)
        MyBase.New()
        mApplication = application
        Me.Text = Language.GetString("Album cover")
        Me.ClientSize = New Size(360, 300)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        txtArtist.SetBounds(10, 10, 140, 22)
        txtTitle.SetBounds(156, 10, 120, 22)
        btnSearch.SetBounds(282, 9, 68, 24)
        btnSearch.Text = Language.GetString("Search")
        picCover.SetBounds(10, 42, 340, 210)
        picCover.SizeMode = PictureBoxSizeMode.Zoom
        picCover.BorderStyle = BorderStyle.FixedSingle
        lblState.SetBounds(10, 262, 250, 26)
        btnUse.SetBounds(270, 262, 80, 26)
        btnUse.Text = Language.GetString("Use")
        btnUse.Enabled = False
        Me.Controls.AddRange(New Control() {txtArtist, txtTitle, btnSearch, picCover, lblState, btnUse})
        Me.AcceptButton = btnSearch
        AddHandler btnSearch.Click, AddressOf btnSearch_Click
        AddHandler btnUse.Click, AddressOf btnUse_Click
    End Sub

    ''' <summary>The search window with its words; with search it looks at once.</summary>
    Public Sub New(ByVal application As Welmero.Components.IApplication, ByVal search As Boolean, ByVal artist As String, ByVal title As String)
        Me.New(application)
        txtArtist.Text = artist & ""
        txtTitle.Text = title & ""
        If search Then AddHandler Me.Shown, AddressOf btnSearch_Click
    End Sub

    ''' <summary>Fetches the cover of a song (by its artist and album or title) and hands it over with the song's file.</summary>
    Public Sub DownLoadImage(ByVal artist As String, ByVal title As String, ByVal musicPath As String)
        Dim file As String = FetchCover(artist, title)
        If file IsNot Nothing Then RaiseEvent JustThisPic(file, musicPath)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs)
        lblState.Text = Language.GetString("Searching...")
        Application.DoEvents()
        mFoundFile = FetchCover(txtArtist.Text.Trim(), txtTitle.Text.Trim())
        If mFoundFile Is Nothing Then
            picCover.Image = Nothing
            lblState.Text = Language.GetString("No cover found.")
        Else
            picCover.Image = Welmero.CoreFoundation.Common.ImageFromFile(mFoundFile)
            lblState.Text = ""
        End If
        btnUse.Enabled = mFoundFile IsNot Nothing
    End Sub

    Private Sub btnUse_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent JustThisPic(mFoundFile, txtTitle.Text.Trim())
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>The cover the music service has for the album (or title), saved into the temp folder; Nothing when it has none.</summary>
    Private Shared Function FetchCover(ByVal artist As String, ByVal album As String) As String
        If String.IsNullOrEmpty(album) AndAlso String.IsNullOrEmpty(artist) Then Return Nothing
        Dim url As String = Welmero.CoreFoundation.WebUrl.ServerHost & "/music/cover?artist=" & HttpUtility.UrlEncode(artist & "") & "&album=" & HttpUtility.UrlEncode(album & "")
        Dim file As String = IO.Path.Combine(Welmero.CoreFoundation.Folder.TempFolder, "cover_" & Guid.NewGuid().ToString("N") & ".jpg")
        Try
            Using client As New WebClient()
                client.DownloadFile(url, file)
            End Using
            Return file
        Catch ex As WebException
            Return Nothing
        End Try
    End Function
End Class

End Namespace
