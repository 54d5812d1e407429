Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class WallpaperForm

    ''' <summary>
    ''' The wallpaper page of the resource center (funcWebSite): the server's wallpapers for the
    ''' connected device's screen; a wallpaper's download link becomes a task into the wallpaper
    ''' folder, by screen size.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal key As FunctionKey, ByVal name As String)
        InitializeComponent()
        app = application
        Me.Name = name
        Me.FunctionMappingKey = key
        Me.Language = application.Language
        WebBrowser1 = New tbWebBrowserEx()
        PreWallpaperObj = WebUrl.ServerHost & "/wallpaper?device={0}"
        DownloadTag = "/wallpaper/download?"
        WelmeroResourceFolder = Folder.WallPaperFolder
        WpTmpDir = Folder.TempFolder & "Wallpaper"
        ThemeDir = Folder.WallPaperFolder & "Theme"
        DownloadTmpDirectory = Folder.TempFolder & "WallpaperDownload"
        AddHandler application.MainTreeView.SelectedIndexChanged, AddressOf app_SelectedIndexChanged
    End Sub

End Class
End Namespace
