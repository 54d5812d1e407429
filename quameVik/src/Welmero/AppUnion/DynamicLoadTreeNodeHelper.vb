Imports System.Threading
Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' The tree nodes of the sites the server lists (the resource center's dynamic nodes): their
''' text, and their icons fetched in the background into the thumbnail folder.
''' </summary>
Public Class DynamicLoadTreeNodeHelper
    Private ReadOnly mApplication As IApplication

    Public Sub New(ByVal application As IApplication)
        mApplication = application
    End Sub

    ''' <summary>The node's text: the title, or the page key when the title is empty.</summary>
    Public Function FormatDynamicNodeText(ByVal pageKey As String, ByVal title As String, ByRef functionKey As FunctionKey) As String
        If String.IsNullOrEmpty(title) Then Return If(pageKey, "")
        Return HttpUtility.UrlDecode(title)
    End Function

    ''' <summary>Fetches the icons (page key -> address) and puts each on its node; the next start reads them from the thumbnail folder.</summary>
    Public Sub DownloadDynamicIconThread(ByVal icons As Dictionary(Of String, String))
        If icons Is Nothing OrElse icons.Count = 0 Then Return
        Dim work As New Dictionary(Of String, String)(icons)
        Dim t As New Thread(Sub() DownloadIcons(work))
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub DownloadIcons(ByVal icons As Dictionary(Of String, String))
        For Each pair As KeyValuePair(Of String, String) In icons
            Try
                If String.IsNullOrEmpty(pair.Value) Then Continue For
                Dim img As Image = Common.DownloadImage(pair.Value)
                If img Is Nothing Then Continue For
                Folder.CheckFolder(Folder.AlbumThumbsFolder)
                img.Save(Folder.AlbumThumbsFolder & pair.Key & ".png", Imaging.ImageFormat.Png)
                Dim key As String = pair.Key
                mApplication.MainTreeView.BeginInvoke(New MethodInvoker(Sub()
                                                                             Dim node As tbTreeNode = mApplication.MainTreeView.Nodes(key)
                                                                             If node IsNot Nothing Then node.NodeIcon = img
                                                                         End Sub))
            Catch ex As Exception
                Common.LogException("DynamicLoadTreeNodeHelper " & pair.Value & ": " & ex.Message)
            End Try
        Next
    End Sub
End Class
End Namespace
