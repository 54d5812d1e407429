Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
''' <summary>
''' What the program's copy of this helper (Welmero/AppUnion/iPhoneDeviceHelper.vb, left out)
''' adds, and the members the device pages call that neither copy holds.
''' </summary>
Partial Public Class iPhoneDeviceHelper

    Private Const cPkg5Rst_FileName As String = "Pkg5Rst"
    Private Const cIBooksIdentifier As String = "com.apple.iBooks"

    ''' <summary>Below 400 the file-sharing list tells; from 400 on, a documents connection to the application does.</summary>
    Public Shared Function CheckSoftInstalled(ByVal iPhone As iPhoneDevice, ByVal identifier As String) As Boolean
        Dim installedSofts As Dictionary(Of String, FileSharingPackageInfo) = Nothing
        If iPhone.VersionNumber < 400 Then
            installedSofts = iPhone.InstalledApplications(ApplicationType.FileSharing, False)
            If installedSofts Is Nothing Then Return False
            Return installedSofts.ContainsKey(identifier)
        Else
            Dim fileHandle As IntPtr = iPhone.GetAfcByFileSharing(identifier, HouseArrestType.VendDocuments, False)
            Return (fileHandle <> IntPtr.Zero)
        End If
    End Function

    ''' <summary>Ends the program's session with the device and lets it go.</summary>
    Public Shared Sub CloseDevice(ByVal device As iPhoneDevice)
        If device Is Nothing Then Return
        device.StopSession()
        device.Disconnect()
    End Sub

    ''' <summary>
    ''' The file a backup of an application is saved as: its name and version ("Notes_2.1.ipa");
    ''' a backup with the application's data says so in its name.
    ''' </summary>
    Public Shared Function GetBackupFileName(ByVal package As PackageInfo, ByVal withData As Boolean) As String
        Dim name As String = package.DisplayName
        If name.Length = 0 Then name = package.Name
        If name.Length = 0 Then name = package.Identifier
        If package.Version.Length > 0 Then name &= "_" & package.Version
        If withData Then name &= "_data"
        Return Common.ReplaceWinIllegalName(name & ".ipa")
    End Function

    ''' <summary>The space an application takes on the device (what a backup of it holds).</summary>
    Public Shared Function GetPackageSize(ByVal package As FileSharingPackageInfo) As Long
        Return package.AppDiskUsage
    End Function

    ''' <summary>The program's main window (the owner of the helper's message boxes).</summary>
    Private Shared Function MainWindow() As Form
        If Application.OpenForms.Count = 0 Then Return Nothing
        Return Application.OpenForms(0)
    End Function

End Class

''' <summary>The language keys of the helper's messages.</summary>
Friend NotInheritable Class TipLanguage
    Public Const AppIdError As String = "iPhoneDeviceHelper.AppIdError"
    Public Const AppIdCaption As String = "iPhoneDeviceHelper.AppIdCaption"
    Public Const AppDetailTitle As String = "iPhoneDeviceHelper.AppDetailTitle"
    Public Const CustomBtnContinueDown As String = "iPhoneDeviceHelper.ContinueDown"
    Public Const CustomBtnReDown As String = "iPhoneDeviceHelper.ReDown"
    Public Const CustomBtnCancel As String = "iPhoneDeviceHelper.Cancel"
    Public Const CommonErrCap As String = "iPhoneDeviceHelper.ErrorCaption"
    Public Const CustombBtnIKnowError As String = "iPhoneDeviceHelper.IKnow"
End Class

''' <summary>The country of an App Store storefront (the StoreId of a purchase).</summary>
Friend NotInheritable Class AppleInfoMapping
    Private Shared ReadOnly mAreas As New Dictionary(Of String, String) From {
        {"143441", "us"}, {"143465", "cn"}, {"143462", "jp"}, {"143444", "gb"}, {"143443", "de"}, {"143442", "fr"},
        {"143455", "ca"}, {"143460", "au"}, {"143463", "hk"}, {"143470", "tw"}, {"143466", "kr"}, {"143464", "sg"}}

    ''' <summary>The country code, "" for a storefront not known here.</summary>
    Public Shared Function GetAreaByStoreId(ByVal storeId As String) As String
        If String.IsNullOrEmpty(storeId) Then Return ""
        Dim key As String = storeId.Split(New Char() {"-"c, ","c})(0).Trim()
        Dim area As String = ""
        If mAreas.TryGetValue(key, area) Then Return area
        Return ""
    End Function
End Class
End Namespace
