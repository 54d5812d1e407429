Namespace Welmero.AppUnion
    ''' <summary>
    ''' The colour schemes of the lyrics text the settings offer (stored by name).
    ''' </summary>
    Public Enum GuiMessageEnum
        LightYellow
        White
        Black
        RandomColor
        OriginalColor
    End Enum

    ''' <summary>
    ''' The text styles of the lyrics the settings name.
    ''' </summary>
    Public Enum LyricsFontStyle
        Regular
        Bold
        Italic
        BoldItalic
        Underline
    End Enum
End Namespace
