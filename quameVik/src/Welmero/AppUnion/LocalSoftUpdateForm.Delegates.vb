' Declares delegate types for the update form: handlers for file-sharing and package update
' dictionaries, a key/value text pair, an enable flag, and a file-sharing update check.
Imports Welmero.CoreFoundation
Imports PkgInstaller


Namespace Welmero.AppUnion
    Partial Public Class LocalSoftUpdateForm
        Inherits Welmero.Components.tbBaseGuiForm

        Private Delegate Sub UpdateFileSharingHandler(ByVal dictUpdate As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)))
        Private Delegate Sub SetTextHandler(ByVal strKey As String, ByVal strValue As String)
        Friend Delegate Sub UpdateSoftListHandler(ByVal dictUpdate As Dictionary(Of PackageInfo, Object()))
        Public Delegate Sub UpdateControlStatusHandler(ByVal blnEnable As Boolean)
        ''' <summary>
        ''' Besides its Boolean return, the check reports a second outcome through the ByRef
        ''' blnResult.
        ''' </summary>
        Private Delegate Function CheckFileSharingUpdateHandler(ByVal info As FileSharingPackageInfo, ByVal lstPara As List(Of SoftUpdatePara), ByRef blnResult As Boolean) As Boolean

    End Class

End Namespace
