Namespace Welmero.AppUnion

''' <summary>Kind of files the document (file sharing) page shows.</summary>
Public Enum FileView
    Other
    Music
    Video
    Photo
    Ringtone
    Book
    Document
    App
End Enum

''' <summary>The same kinds, as keys of the last path chosen per kind.</summary>
Public Enum FileCategory
    Other
    Music
    Video
    Photo
    Ringtone
    Book
    Document
    App
End Enum

''' <summary>How the last refresh of a file sharing folder ended.</summary>
Public Enum RefreshStatus
    None
    [Error]
End Enum

''' <summary>Kind of files listed first in the document view.</summary>
Public Enum FileType
    Document
    Video
    Picture
    Music
    Ringtone
    Voice
End Enum

''' <summary>What the label edit of a list item stands for.</summary>
Public Enum LabelEditMode
    None
    NewFolder
End Enum

Public Enum ItemEditStatus
    None
    NewFolder
    Rename
End Enum

''' <summary>The level the app list of the document page is at.</summary>
Public Enum CurrentLevel
    None
    Music
    Photos
    Message
    Documents
    Download
    Files
    iApp
    FileShare
End Enum

''' <summary>The apps chosen to hold each kind of shared file.</summary>
Public Enum SharingAppType
    PhotoSharing
    VideoSharing
    MusicSharing
    RingtoneSharing
    BookSharing
    FileSharing
End Enum

''' <summary>Apps the document page recommends for opening files.</summary>
Public Enum FileManagerAppType
    ZhuoYue
    OurSelf
    OPlayer
    HDPlayerSrot
    JiaLing
    MoreLaughterHD
    BBPlayerV5
    QQPlaer
End Enum

''' <summary>Keys of the nodes of the document tree.</summary>
Public Enum FileManageType
    RootDocument
    Documents_OpenWith_Soft
    Documents_Received
    Documents_WithFileShareing
    Documents_WithNopJailBreak
    Documents_WithJailBreak
    DocumentFileSharing
End Enum

''' <summary>The folder of an app's container the document view searches from (its name is the path).</summary>
Public Enum DocumentFolderType
    Documents
End Enum

''' <summary>The input the document tree is keyed by; its name is the key of the document root node.</summary>
Public Enum InputType
    RootDocument
End Enum

Public Enum AppNodeType
    None
End Enum

Public Class SmsNumberInfo
End Class

''' <summary>
''' What a background listing of a folder is asked to do: the node's path (its key in the tree), the
''' path shown, and which views to fill.
''' </summary>
Public Class ThreadPara
    Public Property Key As String
    Public Property Path As String
    Public Property FullPath As String
    Public Property NodeType As TreeNodeType
    Public Property Refresh As Boolean
    Public Property UserAction As Boolean
    Public Property IsGoToPath As Boolean
    Public Property LoadTreeNode As Boolean = True
    Public Property LoadListView As Boolean = True
    Public Property LoadDetail As Boolean = True
    Public Property LoadIcon As Boolean = True

    Public Sub New(ByVal key As String, ByVal path As String, ByVal fullPath As String, ByVal nodeType As TreeNodeType, ByVal refresh As Boolean, ByVal userAction As Boolean, ByVal isGoToPath As Boolean)
        Me.Key = key
        Me.Path = path
        Me.FullPath = fullPath
        Me.NodeType = nodeType
        Me.Refresh = refresh
        Me.UserAction = userAction
        Me.IsGoToPath = isGoToPath
    End Sub

    ''' <summary>The thread that lists the folder is named by the key.</summary>
    Public ReadOnly Property ThreadName As String
        Get
            Return Me.Key
        End Get
    End Property
End Class

End Namespace

Namespace Welmero.AppUnion
''' <summary>The folders the document page keeps a name for.</summary>
Public Enum DocumentFolderKind
    Unknown
    CARTOON
    Weather
    Stocks
    VIDEO
    MusicVideo
    EBOOK
    RINGTONE
End Enum
End Namespace
