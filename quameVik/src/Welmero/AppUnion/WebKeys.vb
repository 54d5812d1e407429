Namespace Welmero.AppUnion
''' <summary>Language keys of the download page's texts (PageDownload.SetInterface and its grid's columns).</summary>
Friend Class UI0210
    Public Const UI001009 As String = "UI001009"
    Public Const UI001010 As String = "UI001010"
    Public Const UI001011 As String = "UI001011"
    Public Const UI001012 As String = "UI001012"
    Public Const UI001013 As String = "UI001013"
    Public Const UI001014 As String = "UI001014"
    Public Const UI001015 As String = "UI001015"
    Public Const UI001016 As String = "UI001016"
    Public Const UI001017 As String = "UI001017"
    Public Const UI001018 As String = "UI001018"
    Public Const UI001019 As String = "UI001019"
    Public Const UI001020 As String = "UI001020"
    Public Const UI001021 As String = "UI001021"
    Public Const UI001022 As String = "UI001022"
    Public Const UI001023 As String = "UI001023"
    Public Const UI001024 As String = "UI001024"
    Public Const UI001025 As String = "UI001025"
    Public Const UI001026 As String = "UI001026"
    Public Const UI001027 As String = "UI001027"
    Public Const UI001028 As String = "UI001028"
    Public Const UI001029 As String = "UI001029"
End Class

''' <summary>Language keys of prompts and titles of the resource center's pages.</summary>
Friend Class StringPromptKey
    Public Const MultiRingtoneTitle As String = "MultiRingtoneTitle"
End Class

''' <summary>Values the resource center gives its download tasks.</summary>
Friend Class Constants
    ''' <summary>Category of a ringtone fetched as an MP3 file.</summary>
    Public Const KEY_STRINGPROPERTY_MP3 As String = "mp3"
End Class
End Namespace
