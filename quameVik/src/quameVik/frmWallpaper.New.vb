Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmWallpaper

    ''' <summary>The wallpapers of the phone, shown for the program.</summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New()
        mApplication = application
        mDevice = device
    End Sub

    ''' <summary>
    ''' Where each file made for the upload goes on the phone: the file's path under the temp
    ''' folder (its wallpaper name, "012.png" or "thumbnail/012-wallpaper~ipad@2x-new-small.png",
    ''' as FormatToMobileFileName made it) under the phone's wallpaper folder.
    ''' </summary>
    Private Function GetUploadKeyAndValue(ByVal lstFiles As List(Of String), ByVal strVersion As String, ByVal strWallpaperFolder As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        Dim folder As String = strWallpaperFolder.TrimEnd("/"c) & "/"
        For Each file As String In lstFiles
            Dim name As String = file
            If name.StartsWith(mTempFolder, StringComparison.OrdinalIgnoreCase) Then
                name = name.Substring(mTempFolder.Length)
            Else
                name = IO.Path.GetFileName(name)
            End If
            result(file) = folder & name.Replace("\"c, "/"c).TrimStart("/"c)
        Next
        Return result
    End Function

End Class
End Namespace
