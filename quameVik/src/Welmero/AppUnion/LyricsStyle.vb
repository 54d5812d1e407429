Namespace Welmero.AppUnion
''' <summary>The lyric styles saved by the settings window (IniSetting's lyric font colour is a FontColor name).</summary>
Public Class LyricsStyle
    ''' <summary>The colour schemes of the desktop lyrics.</summary>
    Public Enum FontColor
        Blue = 0
        Pink = 1
        Orange = 2
        White = 3
        Green = 4
    End Enum
End Class
End Namespace
