Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class IconManage

    ' The language keys of the page's texts, and the folder names it keeps its files under.
    Private Const idBackup As String = "按钮.备份"
    Private Const idRestore As String = "按钮.恢复到最新备份"
    Private Const idCategory As String = "按钮.分类排序"
    Private Const cnsLoadCategory As String = "IconManage.Reload"
    Private Const cnsReload As String = "按钮.同步到手机"
    Private Const idFolder As String = "图标管理.未分类"
    Private Const cnsDragIntoBlackList As String = "IconManage.Tools"
    Private Const idUninstallConfirm As String = "图标管理.删除App前的提示"
    Private Const idTip As String = "图标管理.删除App前提示的标题"
    Private Const idSynchronizingIcons As String = "界面文字.正在同步到手机"
    Private Const idLoadingPackageInfo As String = "图标管理.正在加载按重要性分类的App"
    ''' <summary>The layout backups' folder in the device's backup folder.</summary>
    Private Const cnsCache As String = "IconLayout"

    ''' <summary>The device page's tab for the home screen of one device.</summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New()
        InitializeComponent()
        iphone = application
        phoneDevice = device
        Me.Language = application.Language
        ' The genres found for applications, one text file per bundle id, kept for every device.
        categorydir = IO.Path.Combine(Folder.CacheFolder, "AppGenre")
    End Sub

End Class
End Namespace
