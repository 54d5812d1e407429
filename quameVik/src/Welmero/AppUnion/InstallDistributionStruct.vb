' Declares shared enumerations for install and download progress, navigation tree node kinds,
' repair status, view and text alignment, message prompt types and answers, and package version
' comparison. They hold no logic; where members carry explicit numbers, those numbers, not
' declaration order, fix their values.
Namespace Welmero.AppUnion
Public Enum InstallState
    ''' <summary>
    ''' Values run from -1 to 15 with 8 unassigned, so casting an arbitrary integer can yield an
    ''' unnamed value.
    ''' </summary>
    Nomal = -1
    Waiting = 0
    HaveNotInstall = 1
    UnZipping = 2
    Transfering = 3
    Installing = 4
    Succeed = 5
    UnSucceed = 6
    RestoreContainer = 7
    Ready2Install = 9
    Add2DataGridView = 10
    CheckFamilySharingStatus = 11
    CancelInstall = 12
    AuthBegin = 13
    AuthSucceed = 14
    AuthFail = 15
End Enum
Public Enum PanelShowPage
    Guide
    Import
End Enum
Public Enum TreeNodeType
    Device
    FileSearch
    MyFavorite
    iPod
    Documents
    Ringtones
    iBooks
    VoiceMemo
    Cydia
    PxlInstall
    Installous
    SystemApp
    UserApp
    Media
    Root
    Other
    iTunesFileSharing
    DocumentFileSharing
    SelectPhotoIndex
End Enum
Public Enum RepairStatus
    None = 0
    ''' <summary>
    ''' Brackets are needed because Error is a Visual Basic keyword; its value -1 sits below None.
    ''' </summary>
    [Error] = -1
    Repairing = 1
    Completed = 2
End Enum
Public Enum ViewAlign
    Horizontal 'Left Right - 水平方向
    Vertical '上下方式
End Enum

Public Enum TextAlign
    Left
    Right
    Center
    Separation
End Enum


''' <summary>
''' No explicit values, so Others is 0 and is what an uninitialized Status holds.
''' </summary>
Public Enum Status
    Others                      '其他(与作用的操作)
    Waiting                     '等待
    Downloading                 '下载中
    DownloadCancel              '下载被取消
    DownloadSucceed             '下载成功
    DownloadFailed              '下载失败
    DownloadDeleted             '下载完成后从下载列表移除
    CheckFamilyUnPass           '检查添加family不通过(或者是APP只能对家庭成员分享，不能公开下载)
    Installing                  '手机上正在安装
    Transfering                 '正在传输
    InstallSucceed              '手机上安装成功
    InstallUnSucceed            '手机上安装不成功：如果原来已经安装并且不是app  store 安装的但有相同bundleid的app,  则不能再次安装，否则安装不成功
    FileNotExist                '文件所在的路径手机上不存在
    Nomal                       '当前DateGridView在编辑模式下的背景将显示正常模式
    AuthBegin
End Enum
Public Enum LabelOperate
    [New]
    Del
    Load
End Enum


Public Enum MouseLocationStates
    Hover
    Leave
End Enum
Public Enum NewAppTrackrDownloadPageResult
    ShowCheckCodeAppTrackr = 0
    ShowNewWebPage = 1
    None = 2
    Show115DownloadUrl = 3
End Enum
Public Enum WebStyle
    Register = 0
    Profile = 1
    Step2 = 2
    ''' <summary>
    ''' SendPass takes the next number after Step2, which is 3.
    ''' </summary>
    SendPass
End Enum
Public Enum MessageInfoResult
    Yes
    No
    OK
    Cancel
    None
End Enum
Public Enum MessageInfoType
    YesNo
    OKCancel
    Download
End Enum

Public Enum PackageInstallState
    ''' <summary>
    ''' Starting at 1 makes UnInstalled 2 through Unknow 5; the default 0 matches no member.
    ''' </summary>
    Installed = 1
    UnInstalled
    InstallLower
    InstallHighter
    Unknow
End Enum

End Namespace
