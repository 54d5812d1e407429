Imports Welmero.Components
Imports Welmero.Device
Imports SharePodLib.Parsers.iTunesDB

Namespace quameVik

''' <summary>
''' The device's music page (a frmMediaBase page for songs): frmMusicLocal, the local music list,
''' hands it the album image, the local count and the songs to import or sync.
''' </summary>
Public Class frmMusic
    Inherits frmMediaBase

    Private mSyncPaths As String()

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
    End Sub

    ''' <summary>The count of local songs (or ringtones): shown on the page's local node of that kind.</summary>
    Public Sub SetLocalMusicCount(ByVal count As Integer, ByVal type As MediaType)
        Dim node As tbTreeNode = tvwDevice.Nodes("Local" & type.ToString())
        If node IsNot Nothing Then node.NodeNumber = count
    End Sub

    ''' <summary>The local songs to sync: they are added when the page goes to its device node.</summary>
    Public Sub GoToPath(ByVal paths As String())
        mSyncPaths = paths
    End Sub

    ''' <summary>Imports the songs to the device's music.</summary>
    Public Sub AddMusic(ByVal paths As String())
        AddMedia(paths, tvwDevice.Nodes("Audio"), MediaType.Audio)
    End Sub

    ''' <summary>Selects the device's music node; for a sync, the songs given by GoToPath are added there.</summary>
    Public Sub GoToDeviceNode(ByVal action As ActionFuncType)
        Dim node As tbTreeNode = tvwDevice.Nodes("Audio")
        If node IsNot Nothing Then tvwDevice.SelectedNode = node
        If action = ActionFuncType.SyncToDevice AndAlso mSyncPaths IsNot Nothing Then
            Dim paths As String() = mSyncPaths
            mSyncPaths = Nothing
            AddMedia(paths, node, MediaType.Audio)
        End If
    End Sub

End Class

End Namespace
