' Builds the two left-hand navigation trees of the file manager form for the connected device and
' stores one document setting. LoadRoot refreshes the localized caption fields, then rebuilds
' tvwLeft under a single device node. The children of that node depend on the jailbreak state, the
' version number and which folders exist. LoadDocuments rebuilds tvwLeftDocument with a fixed list
' of document category nodes. Node keys hold device paths or FileManageType names and each Tag
' holds a TreeNodeType, which is how the form's other code tells nodes apart.
' SaveDocumentsOpenWithSoft saves a category-to-string map through MusicDB under the device
' identifier.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports Microsoft.Win32
Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms
Imports PkgInstaller
Imports System.Runtime.InteropServices
Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm
#Region "nodes,影响同时换多语言"
    Private iPhone As iPhoneDevice '客户端
    ''' <summary>
    ''' These caption fields are filled only by LoadRoot from the language table, so a language
    ''' change is reflected only after LoadRoot runs again.
    ''' </summary>
    Dim DeviceFav As String '我最爱,音频视频,照片,视频,信息
    Dim DeviceCrash As String 'Crash文件
    Dim DeviceCapps As String '破解软件
    Dim DeviceVoice As String '铃声
    Dim DeviceKP As String 'KP文件管理
    Dim DeviceMedia As String '所以媒体文件
    Dim InstalledCydia As String 'Cydia安装的文件
    Dim InstalledSignature As String '破解安装的文件
    Dim InstalledPxl As String '正版安装的文件
    Dim DeviceInstalled As String '信任安装的APP 
    Dim DevicesSys As String '系统Application
    Dim Documents As String '文档
    ''' <summary>
    ''' Used as the key of the file-sharing node that LoadRoot adds under the device root when the
    ''' version number is 400 or higher.
    ''' </summary>
    Dim iTunesFileSharingKey As String
#End Region

    '多语言修改后同步到 tvwleft tvwleftdocument
#Region "加载根节点"
    ''' <summary>
    ''' Captions are re-read at the start of each call, before the tree is cleared and rebuilt
    ''' between BeginUpdate and EndUpdate.
    ''' </summary>
    Private Sub LoadRoot()
        Dim jailbreakSuffix As String
        DeviceFav = Language.GetString("3061")
        DeviceCrash = Language.GetString("3062")
        DeviceCapps = Language.GetString("3063")
        DeviceVoice = Language.GetString("3064")
        DeviceKP = Language.GetString("3065")
        DeviceMedia = Language.GetString("3044")
        InstalledCydia = Language.GetString("3066")
        InstalledSignature = Language.GetString("3067")
        InstalledPxl = Language.GetString("3068")
        DeviceInstalled = Language.GetString("3069")
        DevicesSys = Language.GetString("3070")
        Documents = Language.GetString("3071")
        With tvwLeft
            .BeginUpdate()
            .Nodes.Clear()
            Dim myNode As TreeNode = Nothing
            Dim childNode As TreeNode = Nothing
            Dim dev As String
            ' With no device, or an offline one, the tree stays empty after Clear, and EndUpdate
            ' still runs.
            If Not iPhone Is Nothing AndAlso iPhone.IsOnline Then

                dev = iPhone.DeviceName

                jailbreakSuffix = ""


                ' The suffix is empty for a jailbroken, locked device. It is "3059-3060" text for
                ' a jailbroken, unlocked one, "3045-3046" text for a non-jailbroken one with
                ' Cydia, and "3047" text otherwise. For example, a device named X with no
                ' jailbreak and no Cydia shows as X(<3047 text>).
                If iPhone.Jailbreaked Then
                    If iPhone.IsCpappslocked Then
                        jailbreakSuffix = ""
                    Else
                        jailbreakSuffix = String.Concat(Language.GetString("3059"), "-", Language.GetString("3060"))
                    End If
                Else
                    If iPhone.InstallCydia Then
                        jailbreakSuffix = String.Concat(Language.GetString("3045"), "-", Language.GetString("3046"))
                    Else
                        jailbreakSuffix = Language.GetString("3047")
                    End If
                End If

                If Not String.IsNullOrEmpty(jailbreakSuffix) Then
                    dev = dev & String.Format("({0})", jailbreakSuffix)
                End If

                ' "Device" is used only when both the name and the suffix are empty; an empty name
                ' with a suffix yields just "(suffix)".
                If String.IsNullOrEmpty(dev) Then
                    dev = "Device"
                End If
                ' The root uses the "iPhone_02" image normally and "root" when selected; its Tag
                ' marks it as the device node.
                myNode = .Nodes.Add("ROOT", dev, "iPhone_02")
                myNode.SelectedImageKey = "root"
                myNode.Tag = TreeNodeType.Device

                childNode = myNode.Nodes.Add("Favorite", Language.GetString("3048"), "favorite")
                childNode.SelectedImageKey = "favorite"
                childNode.Tag = TreeNodeType.MyFavorite

                ' The threshold is inclusive, so a version number of exactly 400 gets the
                ' file-sharing node.
                If iPhone.VersionNumber >= 400 Then
                    childNode = myNode.Nodes.Add(iTunesFileSharingKey, Language.GetString("3049"), "iTunes")
                    childNode.SelectedImageKey = "iTunes"
                    childNode.Tag = TreeNodeType.iTunesFileSharing
                End If

                ' Jailbroken devices get the full set of filesystem category nodes. Every
                ' LoadChildNodes and AddLoadingNode call here passes True.
                If iPhone.Jailbreaked Then
                    childNode = myNode.Nodes.Add(iPhone.iPath.DocumentsFolder, DeviceFav, "folder")
                    childNode.SelectedImageKey = "folder"
                    childNode.Tag = TreeNodeType.Documents
                    LoadChildNodes(childNode, True)

                    If iPhone.VersionNumber >= 400 Then
                        '文件共享
                        childNode = myNode.Nodes.Add(FileManageType.DocumentFileSharing.ToString(), Documents, "share")
                        childNode.SelectedImageKey = "share"
                        childNode.Tag = TreeNodeType.DocumentFileSharing
                        childNode.ForeColor = Color.Blue
                        ' An empty child gives the node an expand marker before its real contents
                        ' are added.
                        childNode.Nodes.Add("")
                    End If

                    childNode = myNode.Nodes.Add(iPhone.iPath.VoiceMemoFolder, DeviceVoice, "voice")
                    childNode.SelectedImageKey = "voice"
                    childNode.Tag = TreeNodeType.VoiceMemo

                    ' This node is added only when the folder exists on the device; the same check
                    ' applies to the next folder.
                    If iPhone.Exists(iPhone.iPath.PxlInstallFolder) Then
                        childNode = myNode.Nodes.Add(iPhone.iPath.PxlInstallFolder, DeviceKP, "pxl")
                        childNode.SelectedImageKey = "pxl"
                        childNode.Tag = TreeNodeType.PxlInstall
                        AddLoadingNode(childNode, True)
                    End If

                    If iPhone.Exists(iPhone.iPath.InstallousFolder) Then
                        childNode = myNode.Nodes.Add(iPhone.iPath.InstallousFolder, DeviceMedia, "installous")
                        childNode.SelectedImageKey = "installous"
                        childNode.Tag = TreeNodeType.Installous
                        LoadChildNodes(childNode, True)
                    End If

                    ' CheckFolder runs before the node is added; unlike the two folders above,
                    ' this node is added without an existence check.
                    iPhone.CheckFolder(iPhone.iPath.CydiaInstallFolder)
                    childNode = myNode.Nodes.Add(iPhone.iPath.CydiaInstallFolder, InstalledCydia, "cydia")
                    childNode.SelectedImageKey = "cydia"
                    childNode.Tag = TreeNodeType.Cydia
                    LoadChildNodes(childNode, True)

                    childNode = myNode.Nodes.Add(iPhone.iPath.UserApplictionFolder, DeviceInstalled, "apps")
                    childNode.SelectedImageKey = "apps"
                    childNode.Tag = TreeNodeType.SystemApp
                    AddLoadingNode(childNode, True)

                    childNode = myNode.Nodes.Add(iPhone.iPath.SystemApplictionFolder, DevicesSys, "system")
                    childNode.SelectedImageKey = "system"
                    childNode.Tag = TreeNodeType.UserApp
                    AddLoadingNode(childNode, True)

                    '媒体文件默认是中文,因为unicode显示不了.
                    childNode = myNode.Nodes.Add(iPhone.iPath.MediaFolder, "媒体文件", "media")
                    childNode.SelectedImageKey = "media"
                    childNode.Tag = TreeNodeType.Media
                    AddLoadingNode(childNode, True)
                Else
                    ' Non-jailbroken devices get only a documents node, filled through
                    ' Load3rdApps, and a voice memo node.
                    childNode = myNode.Nodes.Add(iPhone.iPath.DocumentsFolder, DeviceFav, "folder")
                    childNode.SelectedImageKey = "folder"
                    childNode.Tag = TreeNodeType.Documents
                    Load3rdApps(childNode)

                    childNode = myNode.Nodes.Add(iPhone.iPath.VoiceMemoFolder, DeviceVoice, "voice")
                    childNode.SelectedImageKey = "voice"
                    childNode.Tag = TreeNodeType.VoiceMemo
                End If

                ' The "/" disk node is added in both branches, after all other children, so it is
                ' always the last child of the device node.
                childNode = myNode.Nodes.Add("/", RootText, "disk")
                childNode.SelectedImageKey = "disk"
                childNode.Tag = TreeNodeType.Root
                AddLoadingNode(childNode, True)
            End If
            .EndUpdate()
        End With

    End Sub

#Region "4.0文档目录"
    ''' <summary>
    ''' ResetDocumentNodes runs before the tree is cleared. This method reads iPhone.VersionNumber
    ''' with no null check, so iPhone must be assigned before it is called.
    ''' </summary>
    Private Sub LoadDocuments()
        ResetDocumentNodes()
        With tvwLeftDocument
            .BeginUpdate()
            .Nodes.Clear()

            Dim myNode As TreeNode = Nothing
            ' Every node in this tree has the same Tag, so handlers must distinguish them by key,
            ' which is the FileManageType name.
            myNode = tvwLeftDocument.Nodes.Add(FileManageType.RootDocument.ToString(), Language.GetString("3039"), "root")
            myNode.SelectedImageKey = "root"
            myNode.Tag = TreeNodeType.DocumentFileSharing

            myNode = tvwLeftDocument.Nodes.Add(FileManageType.Documents_OpenWith_Soft.ToString(), Language.GetString("3040"), "OpenWith")
            myNode.SelectedImageKey = "OpenWith"
            myNode.Tag = TreeNodeType.DocumentFileSharing

            myNode = tvwLeftDocument.Nodes.Add(FileManageType.Documents_Received.ToString(), Language.GetString("3043"), "received")
            myNode.SelectedImageKey = "received"
            myNode.Tag = TreeNodeType.DocumentFileSharing

            myNode = tvwLeftDocument.Nodes.Add(FileManageType.Documents_WithFileShareing.ToString(), Language.GetString("3041"), "HelpTeam")
            myNode.SelectedImageKey = "HelpTeam"
            myNode.Tag = TreeNodeType.DocumentFileSharing

            myNode = tvwLeftDocument.Nodes.Add(FileManageType.Documents_WithNopJailBreak.ToString(), Language.GetString("3036"), "nojb")
            myNode.SelectedImageKey = "nojb"
            myNode.Tag = TreeNodeType.DocumentFileSharing

            myNode = tvwLeftDocument.Nodes.Add(FileManageType.Documents_WithJailBreak.ToString(), Language.GetString("3037"), "jb")
            myNode.SelectedImageKey = "jb"
            myNode.Tag = TreeNodeType.DocumentFileSharing

            ' The extra file-sharing node needs both conditions: a version number of 400 or higher
            ' and a jailbroken device.
            If iPhone.VersionNumber >= 400 AndAlso iPhone.Jailbreaked Then
                '文件共享
                myNode = tvwLeftDocument.Nodes.Add(FileManageType.DocumentFileSharing.ToString(), Language.GetString("3042"), "folder")
                myNode.SelectedImageKey = "folder"
                myNode.Tag = TreeNodeType.DocumentFileSharing
            End If

            .EndUpdate()
        End With

    End Sub
    ''' <summary>
    ''' Each enum key is stored as its integer value in text form; for example, a member whose value
    ''' is 3 becomes "3". The source keys are unique, so the keys added to d are unique too.
    ''' </summary>
    Private Sub SaveDocumentsOpenWithSoft(ByVal dict As Dictionary(Of FileManageType, String))
        Dim d As New Dictionary(Of String, String)
        For Each kv As KeyValuePair(Of FileManageType, String) In dict
            d.Add(CInt(kv.Key).ToString(), kv.Value)
        Next

        ' The converted map is saved under this device's Identifier, so each device keeps its own
        ' setting.
        MusicDB.Instance.Insert_Documents_OpenWith_Soft(iPhone.Identifier, d)

    End Sub
#End Region

#End Region

End Class
End Namespace
