Namespace quameVik
Partial Public Class frmTuiInstall

    ''' <summary>Downloads the helper app for a phone of a "pc" product type (frmFile.SearchAndPathBoxes): the same download as DownloadTbTui, for that device.</summary>
    Public Shared Function DownloadPcTbTui(ByVal strPhoneSerial As String, ByVal strProductType As String, ByVal strProductVersion As String) As Boolean
        Return DownloadTbTui(strPhoneSerial, strProductType, strProductVersion)
    End Function

End Class
End Namespace
