Imports System.IO
Imports System.Text
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmMusicInfo

    ''' <summary>Raised when the user asks to look the song's lyrics up.</summary>
    Public Event SearchLyric As EventHandler

    Private Delegate Function GetLyricsHandler() As Boolean

    ' The row of the song shown in the caller's list, and the rows it has (prev/next pass the row).
    Private RowIndex As Short
    Private TotalCount As Short

    ''' <summary>The song editor of a music page (name: the page that opens it).</summary>
    Public Sub New(ByVal application As IApplication, ByVal name As String)
        MyBase.New()
        InitializeComponent()
        m_App = application
        Me.Language = application.Language
        Me.Name = name
        ' The two tabs show the panel tagged with their name (ChangeLyric); prev/next walk the list.
        pnlSummary.Tag = "Summary"
        pnlLyric.Tag = "Lyric"
        AddHandler btnSummary.CheckedChanged, AddressOf ChangeLyric
        AddHandler btnLyric.CheckedChanged, AddressOf ChangeLyric
        AddHandler btnPrev.Click, AddressOf BtnClickPrev
        AddHandler btnNext.Click, AddressOf BtnClickNext
        AddHandler btn_close.Click, AddressOf Button2_Click
    End Sub

    ''' <summary>
    ''' The album and year boxes load when the window first shows, after SetMusicInfo has filled
    ''' them: what the filling marked as changed is no edit of the user's.
    ''' </summary>
    Private Sub txtAlbum_Load(ByVal sender As Object, ByVal e As EventArgs) Handles txtAlbum.Load, txtYear.Load
        Modify = False
    End Sub

    Private Sub SetVisible(ByVal visible As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf SetVisible), visible)
            Return
        End If
        Me.Visible = visible
    End Sub

    ''' <summary>Whether the file is a picture a song's tag can take as its cover.</summary>
    Private Function IsSupportMp3Album(ByVal file As String) As Boolean
        Select Case Path.GetExtension(file).ToLowerInvariant()
            Case ".jpg", ".jpeg", ".png", ".bmp", ".gif"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>Puts img in place of the cover at index of the song's pictures (adds it when there is none).</summary>
    Private Sub ChangeImages(ByVal images As AlbumImages, ByVal img As Image, ByVal index As Integer)
        Dim pictures As List(Of KeyValuePair(Of String, Image)) = images.Pictures
        If index < pictures.Count Then
            pictures(index) = New KeyValuePair(Of String, Image)(pictures(index).Key, img)
        Else
            pictures.Add(New KeyValuePair(Of String, Image)(String.Empty, img))
        End If
        Modify = True
    End Sub

    ''' <summary>Tells the user the picture could not be taken.</summary>
    Private Sub MsgErrorOut()
        tbMessageBox.Show(Me, Language.GetString("Music.OpenFileDialog.PicFileFailed"), Language.GetString(906), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>The text of a lyrics file (UTF-8 or the file's own mark, else the system's code page).</summary>
    Private Function LrcReadPath(ByVal file As String) As String
        Dim data As Byte() = System.IO.File.ReadAllBytes(file)
        Try
            Return New UTF8Encoding(False, True).GetString(data).TrimStart(ChrW(&HFEFF))
        Catch ex As DecoderFallbackException
            Return Encoding.Default.GetString(data)
        End Try
    End Function

End Class

''' <summary>Where a song's lyrics file is.</summary>
Friend Module LrcHandler
    ''' <summary>The song's own lyrics file, else the one the lyrics folder keeps for its artist and title.</summary>
    Friend Function GetLyricPath(ByVal info As MusicInfo) As String
        If info Is Nothing Then Return String.Empty
        If Not String.IsNullOrEmpty(info.LrcPath) Then Return info.LrcPath
        Return If(Common.GetLrcPath(New String() {info.Artist}, info.Title, info.MusicID, info.FilePath), String.Empty)
    End Function
End Module

End Namespace
