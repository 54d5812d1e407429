Namespace Welmero.AppUnion
    ''' <summary>
    ''' The wallpaper lists of the local wallpaper page: the user's own pictures and the
    ''' wallpapers for an iPhone or an iPad screen.
    ''' </summary>
    Public Enum WallpaperType
        Local
        iPhone
        iPad
        Custom
    End Enum

    ''' <summary>
    ''' The screen a wallpaper of the wallpaper folder is for.
    ''' </summary>
    Public Enum FloderWallpaperType
        IPhone
        IPad
    End Enum

    ''' <summary>
    ''' The wallpaper size the page shows.
    ''' </summary>
    Public Enum ST_WALLPAPER_SIZE
        ST_IPHONE
        ST_IPAD
    End Enum

    ''' <summary>
    ''' A wallpaper of the page: its file and the screen it is for.
    ''' </summary>
    Public Class WallpaperItem
        Public Property FilePath As String = ""
        Public Property Type As WallpaperType
    End Class
End Namespace
