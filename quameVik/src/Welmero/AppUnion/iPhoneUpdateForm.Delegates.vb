' Declares the delegate signatures for this partial form: message text with a remark, enabling or
' disabling controls, per-package update lookup, handing over a finished package-to-parameters
' dictionary, a count callback, and parameterless or string-taking actions.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class iPhoneUpdateForm
    Inherits tbBaseGuiForm

#Region "其他"

    Private Delegate Sub Delegate_AddMsg(ByVal text As String, ByVal remark As String)
    Private Delegate Sub Delegate_ShowMsg(ByVal text As String, ByVal remark As String)
    Public Delegate Sub UpdateControlStatusHandler(ByVal blnEnable As Boolean)
    ''' <summary>
    ''' Because crack_package is ByRef, the target can pass back a second flag alongside its Boolean
    ''' return value.
    ''' </summary>
    Private Delegate Function User_Get_PackageInfo(ByVal myPackage As FileSharingPackageInfo, ByVal lstPara As List(Of SoftUpdatePara), ByRef crack_package As Boolean) As Boolean
    Private Delegate Sub Delegate_ReadUpdateInfoCompleted(ByVal dictUpdate As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)))
    Friend Delegate Sub Delegate_RebuildCallBack(ByVal BoxCount As Integer)
    ''' <summary>
    ''' New_Package is ByRef, so the target may assign a different list to the caller's variable,
    ''' not just fill the one it receives.
    ''' </summary>
    Friend Delegate Sub Delegate_GetUserNewPackage(ByRef New_Package As List(Of FileSharingPackageInfo))
    Private Delegate Sub Delegate_Func()
    Private Delegate Sub Delegate_FuncString(ByVal str As String)
#End Region

End Class
End Namespace
