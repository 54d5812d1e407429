Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports quameVik

Namespace Welmero.AppUnion
''' <summary>
''' The song details form's constructor and what its pieces call and do not hold: its buttons'
''' clicks go to the methods their names call for; the song, the application and the share
''' plugin have a name in each piece.
''' </summary>
Partial Public Class MusicBaseInfoForm

    Private ReadOnly mToolTip As New ToolTip()
    Private Delegate Sub TaskCallback()
    Private Delegate Function TaskBoolCallback() As Boolean

    Public Sub New(ByVal application As IApplication, ByVal name As String)
        Me.InitializeComponent()
        mApp = application
        _App = application
        Me.Language = application.Language
        Me.TopLevel = False
        If Not String.IsNullOrEmpty(name) Then Me.Name = name
        mWbBox = CType(application.GetService(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        _SinaWeiBo = mWbBox
        AddHandler btnBaseInfoSave.Click, AddressOf OnSaveTagsClick
        AddHandler btnBaseInfoRestore.Click, AddressOf btnReset_Click
        AddHandler btnLyricSave.Click, AddressOf btnSave_Click
        AddHandler btnLyricImport.Click, AddressOf SelectLyricFile
        AddHandler btnAlbumSelect.Click, AddressOf SelectAlbumImage_Click
        AddHandler btnAlbumSearch.Click, AddressOf AlbumSearch_Click
        AddHandler btnDetail.Click, AddressOf btnIntroduce_Click
        AddHandler btnIntroduce.Click, AddressOf btnIntroduce_Click
        AddHandler txtTrackNumber.KeyPress, AddressOf tbTextBox1_KeyPress
        AddHandler Button1.Click, AddressOf Action_Click
        AddHandler Button3.Click, AddressOf OnLocalLyricsClick
    End Sub

    Private Sub OnSaveTagsClick(ByVal sender As Object, ByVal e As EventArgs)
        SaveMp3Tag()
    End Sub

    Private Sub OnLocalLyricsClick(ByVal sender As Object, ByVal e As EventArgs)
        GetLyricsFromFolder()
    End Sub

    ''' <summary>Shows the song: its tags in the boxes, and keeps it under the pieces' names.</summary>
    Private Sub LoadMusicInfo(ByVal info As MusicInfo)
        MusicInfo = info
        _Music = info
        MusicBaseInfoForm_DoInfoSetBackground(info)
    End Sub

    ''' <summary>The lyrics of the song looked up on the lyrics service go to the lyrics box.</summary>
    Private Sub PerformAction()
        If m_id3 Is Nothing Then Return
        Dim lrc As String = New QianQianLrcer().DownloadLrc(txtAitist.Text, txtTitle.Text)
        If lrc.Length = 0 Then Return
        Dim lrcFile As String = IO.Path.Combine(Folder.TempFolder, Guid.NewGuid().ToString("n") & MiscStuff.Get_LyricsExt)
        IO.File.WriteAllText(lrcFile, lrc, System.Text.Encoding.UTF8)
        txtLyric.Text = LyricsAnalysis.GetLyrics(lrcFile)
    End Sub

    ''' <summary>The image loaded (m_img) becomes the song's cover and is saved.</summary>
    Private Sub ApplyAlbumImage()
        If m_id3 Is Nothing OrElse m_img Is Nothing Then Return
        pbAlbum.Image = m_img
        m_id3.AlbumImage.Insert(m_img, 0)
        RaiseEvent MusicSave(Me, m_id3, True)
        btnDetail.Enabled = True
    End Sub

    Private Function IsLyricChanged() As Boolean
        If m_id3 Is Nothing Then Return False
        Return txtLyric.Text <> (m_id3.Lyrics & "")
    End Function

    ''' <summary>The lyrics of the box go into the song's tags.</summary>
    Private Sub SaveLyric(ByVal showMessage As Boolean)
        If m_id3 Is Nothing Then Return
        m_id3.Lyrics = txtLyric.Text
        RaiseEvent MusicSave(Me, m_id3, showMessage)
    End Sub

    ''' <summary>The cover shown large is shared.</summary>
    Private Sub ImageViewForm_WeiboClick(ByVal sender As Object, ByVal e As ImageEventArgs)
        mSnapImg = e.Image
        If mSnapImg IsNot Nothing Then SetWbProperty()
    End Sub
End Class

''' <summary>File kinds of the lyrics.</summary>
Public Class MiscStuff
    Public Shared ReadOnly Property Get_LyricsExt() As String
        Get
            Return ".lrc"
        End Get
    End Property
End Class

''' <summary>Path helpers of the file calls.</summary>
Public Class mApi
    Public Class IO
        ''' <summary>
        ''' The path as the file calls take it. Windows' long-path prefix is not used here: the
        ''' path is given back as it is.
        ''' </summary>
        Public Shared Function AddPathHead(ByVal path As String) As String
            Return path & ""
        End Function
    End Class
End Class

''' <summary>The share service's addresses (at the program's server).</summary>
Public Class WebServicesSetting
    Public Shared ReadOnly Property SinaAppHomeUrl() As String
        Get
            Return WebUrl.ServerHost
        End Get
    End Property
End Class
End Namespace
