Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' Members frmFile.Interface and frmFile.UiCallbacks call, over the screen's core (frmFile.Core): the view the
''' file list shows, the status row, error reports, and the sharing-app texts (which app takes
''' the files of a sharing type and which files it takes).
''' </summary>
Partial Public Class frmFile

    ''' <summary>The screen's file list: the one a piece set (frmFile.InitializeControls), else lvwFile (made by InitFileView).</summary>
    Private mListViewSet As tbListView
    Private Property mListView As tbListView
        Get
            Return If(mListViewSet, lvwFile)
        End Get
        Set(ByVal value As tbListView)
            mListViewSet = value
        End Set
    End Property

    ''' <summary>The view the file list is set to show (large icons or details).</summary>
    Private Function GetRightViewMode() As View
        Return mViewStyle
    End Function

    ''' <summary>Puts the text on the screen's status row.</summary>
    Private Sub SetStatusText(ByVal strText As String)
        SetBottomMessage(strText)
    End Sub

    ''' <summary>Logs the error and puts its message on the status row.</summary>
    Private Sub ShowException(ByVal exp As Exception)
        Common.LogException(exp.ToString())
        SetBottomMessage(exp.Message)
    End Sub

    ''' <summary>The installed app that takes the files of the selected sharing type, or Nothing.</summary>
    Private Function GetSharingApp() As FileSharingPackageInfo
        Dim appId As String = Nothing
        If m_dicFileSharingAppNames Is Nothing OrElse m_dicFileSharingApps Is Nothing Then Return Nothing
        If Not m_dicFileSharingAppNames.TryGetValue(m_supportedAppName, appId) OrElse appId Is Nothing Then Return Nothing
        If Not m_dicFileSharingApps.ContainsKey(appId) Then Return Nothing
        Return m_dicFileSharingApps(appId)
    End Function

    ''' <summary>The name of the app the selected sharing type's files go to (the type's name when none is installed).</summary>
    Private Function GetTargetName() As String
        Dim appInfo As FileSharingPackageInfo = GetSharingApp()
        If appInfo IsNot Nothing Then
            If Not String.IsNullOrEmpty(appInfo.DisplayName) Then Return appInfo.DisplayName
            If Not String.IsNullOrEmpty(appInfo.Name) Then Return appInfo.Name
        End If
        Return m_supportedAppName.ToString()
    End Function

    ''' <summary>The files an installed sharing app takes: those of the sharing type it is registered for.</summary>
    Private Function GetFsAppFileFilter(ByVal appInfo As FileSharingPackageInfo) As String
        If appInfo Is Nothing OrElse m_dicFileSharingAppNames Is Nothing Then Return String.Empty
        For Each pair As KeyValuePair(Of FileSharingType, String) In m_dicFileSharingAppNames
            If String.Equals(pair.Value, appInfo.Identifier, StringComparison.OrdinalIgnoreCase) Then
                Return GetFsAppFileFilter(pair.Key)
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>The file patterns of a sharing type ("" for a type that takes no set kind of file).</summary>
    Private Function GetFsAppFileFilter(ByVal type As FileSharingType) As String
        Dim exts As String() = GetFsFileExtensions(type)
        If exts.Length = 0 Then Return String.Empty
        Return String.Join(";", Array.ConvertAll(exts, Function(ext) "*" & ext))
    End Function

    Private Shared Function GetFsFileExtensions(ByVal type As FileSharingType) As String()
        Select Case type
            Case FileSharingType.Music
                Return New String() {".mp3", ".m4a", ".aac", ".wav", ".flac", ".aiff"}
            Case FileSharingType.Video
                Return New String() {".mp4", ".m4v", ".mov", ".avi", ".mkv", ".rmvb", ".wmv"}
            Case FileSharingType.Book
                Return New String() {".txt", ".epub", ".pdf", ".umd"}
            Case FileSharingType.Document
                Return New String() {".doc", ".docx", ".xls", ".xlsx", ".ppt", ".pptx", ".pdf", ".txt"}
            Case FileSharingType.Picture
                Return New String() {".jpg", ".jpeg", ".png", ".gif", ".bmp"}
            Case FileSharingType.Ringtone
                Return New String() {".m4r"}
            Case Else
                Return New String() {}
        End Select
    End Function

    ''' <summary>Whether the file is of a kind the selected sharing type's app takes (on a sharing or document node).</summary>
    Private Function CheckAppSharingFileCanShare(ByVal strPath As String) As Boolean
        If mTreeNodeType <> TreeNodeType.FileSharing AndAlso mTreeNodeType <> TreeNodeType.Document Then Return False
        If String.IsNullOrEmpty(strPath) Then Return False
        Dim ext As String = Path.GetExtension(strPath).ToLower()
        Return ext.Length > 0 AndAlso Array.IndexOf(GetFsFileExtensions(m_supportedAppName), ext) >= 0
    End Function

    ''' <summary>Whether the path is an app package (.ipa, .pxl, .deb).</summary>
    Private Shared Function IsPackageFile(ByVal strPath As String) As Boolean
        If String.IsNullOrEmpty(strPath) Then Return False
        Return strPath.EndsWith(".ipa") OrElse strPath.EndsWith(".pxl") OrElse strPath.EndsWith(".deb")
    End Function

    ''' <summary>Whether exactly one file (no folder) is selected in the list shown.</summary>
    Private Function CheckShareCondition() As Boolean
        Dim lvw As ListView = GetCurrentListView()
        If lvw Is Nothing OrElse lvw.SelectedItems.Count <> 1 Then Return False
        Return Not IsFolderItem(lvw.SelectedItems(0))
    End Function

End Class
End Namespace
