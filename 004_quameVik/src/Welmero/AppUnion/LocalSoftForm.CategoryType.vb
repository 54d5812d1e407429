Namespace Welmero.AppUnion
    ''' <summary>
    ''' What the category buttons of the local software page group the packages by.
    ''' </summary>
    Public Enum CategoryType
        Genre
        AppId
        InstallPath
    End Enum
End Namespace
