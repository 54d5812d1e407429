Namespace Welmero.Resource
    ''' <summary>
    ''' The language keys of the local software page (LanguageInterface.GetString).
    ''' </summary>
    Public NotInheritable Class Resources
        Public Const AppManager_Btn_SelectPackage As String = "AppManager_Btn_SelectPackage"
        Public Const LocalSoftManager As String = "LocalSoftManager"
        Public Const AppManager_Delete As String = "AppManager_Delete"
        Public Const AppManager_MoreCategory As String = "AppManager_MoreCategory"
        Public Const Label_ShowDeviceFamily As String = "Label_ShowDeviceFamily"
        Public Const AppManager_FilterGame As String = "AppManager_FilterGame"
        Public Const Label_ShowAppleId As String = "Label_ShowAppleId"
        Public Const AppManager_Cracked As String = "AppManager_Cracked"
        Public Const AppManager_CrackedAll As String = "AppManager_CrackedAll"
        Public Const AppManager_CrackedCracked As String = "AppManager_CrackedCracked"
        Public Const AppManager_CrackedUnCracked As String = "AppManager_CrackedUnCracked"
        Public Const LocalSoftForm_GetIdentifier As String = "LocalSoftForm_GetIdentifier"
        Public Const LocalSoftForm_ShareApp As String = "LocalSoftForm_ShareApp"
        Public Const LocalSoftForm_ShareTips As String = "LocalSoftForm_ShareTips"
        Public Const LocalSoftForm_SortByDate As String = "LocalSoftForm_SortByDate"
        Public Const LocalSoftForm_SortByAppleId As String = "LocalSoftForm_SortByAppleId"
        Public Const LocalSoftForm_SortByBundleFolder As String = "LocalSoftForm_SortByBundleFolder"
    End Class
End Namespace
