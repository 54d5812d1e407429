Imports System.IO
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmPhoto

    ''' <summary>The photo database of the phone (PhotoData/Photos.sqlite under its media folder).</summary>
    Private Function GetPhotoDBPathOnDevice() As String
        Return mDevice.iPath.Media & PHOTO_DB_DIR & "/Photos.sqlite"
    End Function

    ''' <summary>This computer's copy of the phone's photo database (in the device's temp folder).</summary>
    Private Function GetPhotoDBPathOnPC() As String
        Return Path.Combine(Path.Combine(mTempFolder, PHOTO_DB_DIR), "Photos.sqlite")
    End Function

    ''' <summary>When the phone's photo database was last written; MinValue when it has none.</summary>
    Private Function GetPhotoDBTimeOnDevice() As Date
        Dim info As Welmero.Device.iPhoneFileInfo = mDevice.GetFileInfo(mDevice.MobileAfcHandle, GetPhotoDBPathOnDevice())
        If info Is Nothing Then Return Date.MinValue
        Return info.st_mtime
    End Function

    ''' <summary>When this computer's copy of the photo database was written; MinValue when there is none.</summary>
    Private Function GetPhotoDBTimeOnPC() As Date
        Dim strFile As String = GetPhotoDBPathOnPC()
        If Not File.Exists(strFile) Then Return Date.MinValue
        Return File.GetLastWriteTime(strFile)
    End Function

    ''' <summary>Makes the photo database the phone lacks from its photos, writes it to the phone and keeps a copy here.</summary>
    Private Sub ConvertPhotoThumb()
        If mPhotoThumb Is Nothing Then Return
        mPhotoThumb.Save()
        Folder.CheckFolder(Path.GetDirectoryName(GetPhotoDBPathOnPC()))
        mDevice.DownFromPhone(GetPhotoDBPathOnDevice(), GetPhotoDBPathOnPC())
        mPhotoDBTime = GetPhotoDBTimeOnDevice()
    End Sub

    ''' <summary>Bytes of a path on this computer: a file's length, or all files of a folder.</summary>
    Private Function CaculateSize(ByVal strPath As String) As Long
        If String.IsNullOrEmpty(strPath) Then Return 0
        If File.Exists(strPath) Then Return New FileInfo(strPath).Length
        Dim total As Long = 0
        If Directory.Exists(strPath) Then
            For Each strFile As String In Directory.GetFiles(strPath, "*", SearchOption.AllDirectories)
                total += New FileInfo(strFile).Length
            Next
        End If
        Return total
    End Function

End Class
End Namespace
