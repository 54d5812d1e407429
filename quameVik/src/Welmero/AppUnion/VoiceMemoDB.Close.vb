Namespace Welmero.AppUnion
Partial Public Class VoiceMemosDB
    ''' <summary>Closes the recordings database (the media page's name for Dispose).</summary>
    Public Sub Close()
        Dispose()
    End Sub
End Class
End Namespace
