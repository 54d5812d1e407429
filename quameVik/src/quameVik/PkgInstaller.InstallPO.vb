Imports Welmero.Device

Namespace quameVik

''' <summary>
''' The other version's package installer as frmSummary (its helper button) calls it: the
''' authorization helper of a phone, and the helper's (Tui) install for the phones of the
''' first kind (iPod1,1), which the program gets the same way as for the others: the download
''' server names the package for the phone, it is downloaded and installed on the phone.
''' </summary>
Public Class PkgInstaller

    ''' <summary>The authorization helper of that phone.</summary>
    Public Shared Function GetInstance(ByVal device As iPhoneDevice) As AuthorizeHelper
        Return AuthorizeHelper.GetInstance(device)
    End Function

    ''' <summary>Gets the helper (Tui) for the phone of that serial, product type and iOS version and installs it on the phone.</summary>
    Public Shared Function InstallPO(ByVal serial As String, ByVal productType As String, ByVal productVersion As String) As Boolean
        Return frmTuiInstall.DownloadTbTui(serial, productType, productVersion)
    End Function

End Class
End Namespace
