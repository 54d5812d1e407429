Imports System.Data
Imports System.IO
Imports Welmero.CoreFoundation

Namespace quameVik

    ''' <summary>The column names of a search result table (DownloadCache.Search).</summary>
    Public NotInheritable Class P2Constants
        Public Const TITLE As String = "title"
        Public Const AUTHOR As String = "author"
        Public Const ALBUM As String = "album"
        Public Const DURATION As String = "duration"
        Public Const FSIZE As String = "fsize"
        Public Const FORMAT As String = "format"
        Public Const CODE As String = "code"
        Public Const PARENT_CODE As String = "parent_code"

        Private Sub New()
        End Sub
    End Class

    ''' <summary>The downloads the program keeps (the download manager's tasks), searched by name.</summary>
    Public NotInheritable Class DownloadCache

        Private Sub New()
        End Sub

        ''' <summary>
        ''' One row per download whose name holds the text (any case; all for an empty text): its name
        ''' without extension as title, its extension as format, its size, its address as code and
        ''' its item id as parent code.
        ''' </summary>
        Public Shared Function Search(ByVal key As String) As DataTable
            Dim table As New DataTable("search")
            table.Columns.Add(P2Constants.TITLE, GetType(String))
            table.Columns.Add(P2Constants.AUTHOR, GetType(String))
            table.Columns.Add(P2Constants.ALBUM, GetType(String))
            table.Columns.Add(P2Constants.DURATION, GetType(Integer))
            table.Columns.Add(P2Constants.FSIZE, GetType(Integer))
            table.Columns.Add(P2Constants.FORMAT, GetType(String))
            table.Columns.Add(P2Constants.CODE, GetType(String))
            table.Columns.Add(P2Constants.PARENT_CODE, GetType(String))
            If key Is Nothing Then key = String.Empty
            For Each item As MultiThreadDownloadItem In MultiThreadDownload.Instance().GetItems(ResourceClass.All, ResourceType.All, TaskState.All)
                Dim info As MultiThreadDownloadItemInfo = item.ItemInfo
                If String.IsNullOrEmpty(info.Name) Then Continue For
                If key.Length > 0 AndAlso info.Name.IndexOf(key, StringComparison.OrdinalIgnoreCase) < 0 Then Continue For
                table.Rows.Add(Path.GetFileNameWithoutExtension(info.Name), info.Developer, String.Empty, 0,
                               CInt(Math.Min(info.ResourceSize, Integer.MaxValue)),
                               Path.GetExtension(info.Name).TrimStart("."c).ToLower(), info.Url, info.ItemId)
            Next
            Return table
        End Function

    End Class

    ''' <summary>A sound found by the search, downloaded into the music download folder.</summary>
    Public Class AudioDownloadItemInfo
        Inherits MultiThreadDownloadItemInfo

        Public Sub New(ByVal code As String, ByVal url As String)
            Me.Url = url
            Me.Identifier = code
            Me.Name = DownloadFileName(code, url, ".wav")
            Me.SaveFolder = IniSetting.GetDownloadMusicFolder()
            Me.Type = ResourceType.Files
            Me.Class = ResourceClass.Music
        End Sub

        ''' <summary>The file name of the address; the code with the extension when the address has none.</summary>
        Friend Shared Function DownloadFileName(ByVal code As String, ByVal url As String, ByVal extension As String) As String
            Dim uri As Uri = Nothing
            Dim name As String = String.Empty
            If Not String.IsNullOrEmpty(url) AndAlso Uri.TryCreate(url, UriKind.Absolute, uri) Then
                name = Path.GetFileName(Uri.UnescapeDataString(uri.AbsolutePath))
            End If
            If String.IsNullOrEmpty(Path.GetExtension(name)) Then
                name = Common.ReplaceWinIllegalName(code & extension)
            End If
            Return name
        End Function
    End Class

    ''' <summary>A picture found by the search, downloaded into the wallpaper download folder.</summary>
    Public Class ImageDownloadItemInfo
        Inherits MultiThreadDownloadItemInfo

        Public Sub New(ByVal code As String, ByVal url As String)
            Me.Url = url
            Me.Identifier = code
            Me.Name = AudioDownloadItemInfo.DownloadFileName(code, url, ".png")
            Me.SaveFolder = IniSetting.GetDownloadWallpaperFolder()
            Me.Type = ResourceType.Image
            Me.Class = ResourceClass.Wallpaper
        End Sub
    End Class

    ''' <summary>A lyric found by the search, downloaded into the lyrics folder.</summary>
    Public Class LyricDownloadItemInfo
        Inherits MultiThreadDownloadItemInfo

        Public Sub New(ByVal code As String, ByVal url As String)
            Me.Url = url
            Me.Identifier = code
            Me.Name = AudioDownloadItemInfo.DownloadFileName(code, url, ".lrc")
            Me.SaveFolder = Path.Combine(Welmero.CoreFoundation.Folder.DocumentFolder, "Lyrics")
            Me.Type = ResourceType.Files
            Me.Class = ResourceClass.Resource
        End Sub
    End Class

End Namespace
