' Builds the rows and the list control for a device file browser form. Three GetFileContent
' overloads turn a device file entry, a voice memo record or a set of given texts into a
' ListViewItem. Each row's Name holds a path or key, and its Tag holds an item kind.
' CreateFileListView makes the details-view list, with four columns and six groups, that such rows
' go into. The first overload reads selectedNodeType and currentSharingAppId, so the app id should
' be set before rows are built for the file sharing node.
Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Components.tbBaseGuiForm

    ''' <summary>
    ''' Maps a bare file name to the text shown in the last column of a voice memo row; while it is
    ''' Nothing, that column stays empty.
    ''' </summary>
    Private voiceMemoTypes As Dictionary(Of Object, Object)
    ''' <summary>
    ''' Passed to SetItemAppName for each row the first overload builds while the file sharing node
    ''' is selected.
    ''' </summary>
    Private currentSharingAppId As String

    ''' <summary>
    ''' Cells follow the row text in the order size, kind, date, link. On the extended path fsfile
    ''' may be Nothing, which gives a grey placeholder row; the plain path reads fsfile directly and
    ''' needs it set.
    ''' </summary>
    Private Function GetFileContent(ByVal filePath As String, ByVal fsfile As Device.iPhoneFileInfo, ByVal sysFile As Boolean, Optional ByVal useName As Boolean = False, Optional ByVal extended As Boolean = False, Optional ByVal sizeText As String = "") As ListViewItem
        Dim lvi As ListViewItem = New ListViewItem
        Dim dateText As String = ""
        Dim linkText As String = ""
        Dim size As Long

        With lvi
            .Name = filePath
            .Text = phoneDevice.GetFileName(filePath)
            If extended Then
                If fsfile IsNot Nothing AndAlso fsfile.isDirectory Then
                    ' Example: a directory with a link target and sysFile True gets
                    ' "D_Folder_System"; one with no target and sysFile False gets "D_".
                    .ImageKey = IIf(fsfile IsNot Nothing AndAlso Len(fsfile.LinkTarget) > 0, "D_Folder", "D_") & IIf(sysFile, "_System", "")
                    .SubItems.Add("")
                    .SubItems.Add(Language.GetString("6C3C78EE-DAB6-4C34-9FAA-3DBB3C4DE965"))
                    .Tag = Welmero.Components.ListViewItemType.Folder
                Else
                    size = 0
                    If fsfile Is Nothing Then
                        .ImageKey = "" & IIf(sysFile, "", "")
                        .BackColor = System.Drawing.Color.DarkGray
                        .SubItems.Add("")
                        .SubItems.Add(Language.GetString("A0F63FF3-0CCC-49A7-A97A-FF94E81D9CD8"))
                        .Tag = Welmero.Components.ListViewItemType.Directory
                    Else
                        size = fsfile.st_size
                        .ImageKey = GetIconKey(filePath, False)
                        .SubItems.Add(CoreFoundation.Utility.FormatFileSize(size))
                        .SubItems.Add(Language.GetString("C5A39D58-9B1E-45AF-B365-C6D9D634C8E1"))
                        .Tag = Welmero.Components.ListViewItemType.File
                    End If
                End If
                ' This replaces whatever the branch above put in the size cell with sizeText, so
                ' calling with the default leaves it blank; the plain path keeps the formatted
                ' size.
                .SubItems(1).Text = sizeText

                dateText = ""
                linkText = ""
                If fsfile Is Nothing Then
                    dateText = Language.GetString("")
                Else
                    ' Extended rows show seconds, while plain rows stop at minutes.
                    dateText = fsfile.st_mtime.ToString("yyyy-M-d H:mm:ss")
                End If
                ' With no entry, the link cell falls back to the path. Otherwise it shows the link
                ' target, unless the target is empty and useName is set. Example: with target ""
                ' and useName True it shows the path; with useName False it shows "".
                If fsfile Is Nothing OrElse (fsfile.LinkTarget.Length = 0 AndAlso useName) Then
                    linkText = lvi.Name
                Else
                    linkText = fsfile.LinkTarget
                End If
                .SubItems.Add(dateText)
                .SubItems.Add(linkText)
            Else
                If Not fsfile.isDirectory Then
                    .ImageKey = GetIconKey(filePath, False)
                    .SubItems.Add(CoreFoundation.Utility.FormatFileSize(fsfile.st_size))
                    .SubItems.Add(Language.GetString("FC8C86A2-AF96-462D-95CF-A33EEA62CE5D"))
                    .Tag = Welmero.Components.ListViewItemType.File
                Else
                    .ImageKey = IIf(fsfile.LinkTarget.Length > 0, "D_Folder", "D_") & IIf(sysFile, "_System", "")
                    .SubItems.Add("")
                    .SubItems.Add(Language.GetString("44D87450-F26B-4B8B-B48A-92CC370FA7AB"))
                    .Tag = Welmero.Components.ListViewItemType.Folder
                End If
                .SubItems.Add(fsfile.st_mtime.ToString("yyyy-M-d H:mm"))
                ' Len treats a Nothing target as length 0, whereas the extended path calls .Length
                ' on it.
                .SubItems.Add(IIf(Len(fsfile.LinkTarget) = 0 AndAlso useName, lvi.Name, fsfile.LinkTarget))
            End If
        End With

        ' This runs after the With block, so rows from both branches get the app name.
        If selectedNodeType = TreeNodeType.iTunesFileSharing Then
            SetItemAppName(lvi, currentSharingAppId)
        End If
        Return lvi
    End Function

    ''' <summary>
    ''' The it parameter is never read, and each call returns a newly made control.
    ''' </summary>
    Private Function CreateFileListView(ByVal it As TreeNodeType, ByVal simageList As ImageList, ByVal limageList As ImageList) As Components.tbListView
        Dim lstFiles As Components.tbListView = New Components.tbListView

        With lstFiles
            .Items.Clear()
            .Columns.Clear()
            .View = View.Details
            .UseCompatibleStateImageBehavior = False
            .AllowDrop = True
            .HideSelection = False
            .FullRowSelect = True
            .LabelEdit = True
            .SmallImageList = simageList
            .LargeImageList = limageList
            .Dock = DockStyle.Fill
            .BorderStyle = BorderStyle.None
            .ShowGroups = True
            .Columns.Clear()
            ' Rows fill these in order: the item text goes under the first column and each added
            ' subitem under the next.
            .Columns.Add("namer", Language.GetString("6EC07BDD-BCD1-4FC4-A2E1-8B6AAECCEA93"), 200, HorizontalAlignment.Left, -1)
            .Columns.Add("filesize", Language.GetString("843B6A33-7A2C-447A-80B1-AC0A67806C62"), 100, HorizontalAlignment.Right, -1)
            .Columns.Add("comment1", Language.GetString("D00389F5-ADD2-4974-9EBC-C5F025F7429D"), 100, HorizontalAlignment.Right, -1)
            .Columns.Add("comment2", Language.GetString("C2B72317-4471-405E-A68C-A2F80A6BB46C"), 150, HorizontalAlignment.Center, -1)

            .Groups.Clear()
            .Groups.Add("trash", Language.GetString("0008"))
            .Groups.Add("store", Language.GetString("0009"))
            .Groups.Add("batdevice", Language.GetString("425ca4fc700e44998439d45979955b3d"))
            .Groups.Add("system", Language.GetString("9a0f10e4b47442d594b0ce60ab2cccfa"))
            .Groups.Add("sys", Language.GetString("0007"))
            .Groups.Add("storedirectory", Language.GetString("053f35fa2ee8459eafab23e76f0f0085"))
        End With

        ' Each handler is removed before it is added, so each of these events ends up bound to its
        ' handler once.
        RemoveHandler lstFiles.DoubleClick, AddressOf OpenItemOnDoubleClick
        RemoveHandler lstFiles.DragEnter, AddressOf ListView_DragEnter
        RemoveHandler lstFiles.ItemDrag, AddressOf ListView_ItemDrag
        RemoveHandler lstFiles.KeyDown, AddressOf ListView_KeyDown
        RemoveHandler lstFiles.SelectedIndexChanged, AddressOf ListView_SelectedIndexChanged
        AddHandler lstFiles.DoubleClick, AddressOf OpenItemOnDoubleClick
        AddHandler lstFiles.DragEnter, AddressOf ListView_DragEnter
        AddHandler lstFiles.ItemDrag, AddressOf ListView_ItemDrag
        AddHandler lstFiles.KeyDown, AddressOf ListView_KeyDown
        AddHandler lstFiles.SelectedIndexChanged, AddressOf ListView_SelectedIndexChanged

        Return lstFiles
    End Function

    ''' <summary>
    ''' The row text is the recording date rather than the file name, followed by the duration, size
    ''' and comment. Both fsfile and voice are read without a check, so neither may be Nothing.
    ''' </summary>
    Private Function GetFileContent(ByVal f As String, ByVal fsfile As Device.iPhoneFileInfo, ByVal voice As VoiceMemoInfo) As ListViewItem
        Dim lvi As ListViewItem = New ListViewItem
        Dim comm As String = ""

        If voiceMemoTypes IsNot Nothing Then
            ' The lookup uses only the last path segment, so memos in different folders that share
            ' a name get the same comment.
            If voiceMemoTypes.ContainsKey(System.IO.Path.GetFileName(f)) Then
                comm = CStr(voiceMemoTypes(System.IO.Path.GetFileName(f)))
            End If
        End If

        With lvi
            .Name = f
            .Text = voice.Date.ToString("yyyy-M-d H:mm")
            ' CInt rounds the duration to whole seconds before it is formatted.
            .SubItems.Add(FormatDuration(CInt(voice.Duration)))
            .SubItems.Add(CoreFoundation.Utility.FormatFileSize(fsfile.st_size))
            .SubItems.Add(comm)
            .Tag = Welmero.Components.ListViewItemType.File
        End With
        Return lvi
    End Function

    ''' <summary>
    ''' Splits whole seconds into hours, minutes and seconds by integer division. Example: 3725
    ''' gives 1 hour, (3725-3600)\60 = 2 minutes and 5 seconds, shown as "01:02:05". Hours are not
    ''' capped, so 360000 gives "100:00:00", and -5 gives "00:00:-5".
    ''' </summary>
    Private Function FormatDuration(ByVal time As Integer) As String
        Dim hour, minute, second As Integer
        FormatDuration = ""
        hour = time \ 3600
        minute = (time - hour * 3600) \ 60
        second = time - hour * 3600 - minute * 60
        FormatDuration &= hour.ToString.PadLeft(2, "0"c) & ":"
        FormatDuration &= minute.ToString.PadLeft(2, "0"c) & ":"
        FormatDuration &= second.ToString.PadLeft(2, "0"c)
        Return FormatDuration
    End Function

    ''' <summary>
    ''' Builds a row from given texts: itemName becomes the lookup key, itemText the visible label,
    ''' and subTexts the following cells in order. It reads foundAppListView.View, so that control
    ''' must already exist.
    ''' </summary>
    Private Function GetFileContent(ByVal itemText As String, ByVal iconKey As String, ByVal subTexts() As String, ByVal itemName As String) As ListViewItem
        Dim lvi As ListViewItem = New ListViewItem
        With lvi
            .Name = itemName
            .ImageKey = iconKey & IIf(foundAppListView.View = View.LargeIcon, "", "")
            .Text = itemText
            .SubItems.AddRange(subTexts)
            ' Every entry built here is tagged as Folder, whatever icon key it was given.
            .Tag = Welmero.Components.ListViewItemType.Folder
        End With
        Return lvi
    End Function
End Class
End Namespace
