' Supports a file-browser form for a connected iOS device: it fills and clears a list view from
' background threads, counts folders into labels, picks unused names in a device folder, maps file
' extensions to icon keys, and downloads app icons into a local cache. Each UI-touching method
' checks InvokeRequired and re-invokes itself through a matching delegate, so worker threads can
' call it directly. Icon work runs in order: GetIconKey picks a shared image-list key, and
' SetIconPath downloads a per-app image and registers it under the item's own name. Device access
' goes through the iPodHelper field and the current AFC handle.
Imports System.IO
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

#Region "字段属性"
    Private iPodHelper As iPhoneDevice
    Private tbListView1 As Components.tbListView
    Private imageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Folder prefix for cached icon files; SetIconPath appends the file name directly, so it must
    ''' end with a path separator.
    ''' </summary>
    Private _iconCachePath As String
    ''' <summary>
    ''' Format string with one placeholder, applied to counts in CountInfo.
    ''' </summary>
    Private _pluralFormat As String
    Private _selectedDirectory As String
    ''' <summary>
    ''' Nothing means the suffix has not been computed yet; GetIconSuffix fills it once and reuses
    ''' it.
    ''' </summary>
    Private _iconSuffix As String


    Private Delegate Sub delegate_void_label_int(ByVal label As Components.tbLabel, ByVal n As Integer, ByVal isSetCount As Boolean)
    ''' <summary>
    ''' 设置路径下的文件夹个数
    ''' </summary>
    ''' <param name="label">标签</param>
    ''' <param name="dirCount">文件夹个数</param>
    ''' <remarks></remarks>
    Private Sub CountInfo(ByVal label As Components.tbLabel, ByVal dirCount As Integer, Optional ByVal isSetCount As Boolean = True)
        ' Invoke is synchronous, so the caller waits until the UI thread has updated the label.
        If label.InvokeRequired Then
            label.Invoke(New delegate_void_label_int(AddressOf CountInfo), New Object() {label, dirCount, isSetCount})
        Else
            label.Text = String.Format(_pluralFormat, dirCount)
            If isSetCount Then
                ' The path label is only rewritten while the form is hidden; a visible form keeps
                ' its current path text.
                If Me.Visible Then Return
                lblFilePath.Text = _selectedDirectory & String.Format(_pluralFormat, String.Format(Language.Text(820), dirCount))
            End If
        End If
    End Sub


#End Region

#Region "异步搜索文件并显示文件图标"
    Private Delegate Sub delegate_void_listViewItems(ByVal lvw As System.Windows.Forms.ListView, ByVal lstItem As List(Of System.Windows.Forms.ListViewItem))
    Public Sub AddListViewItem(ByVal lvw As System.Windows.Forms.ListView, ByVal lstItem As List(Of System.Windows.Forms.ListViewItem))
        ' Marshals the whole list in one Invoke so every item is added on the UI thread in a
        ' single pass.
        If lvw.InvokeRequired Then
            lvw.Invoke(New delegate_void_listViewItems(AddressOf AddListViewItem), New Object() {lvw, lstItem})
        Else
            For Each lvi As System.Windows.Forms.ListViewItem In lstItem
                lvw.Items.Add(lvi)
            Next
        End If
    End Sub


    ''' <summary>
    ''' 清除列表中的项目
    ''' </summary>
    ''' <param name="listView">列表</param>
    ''' <remarks></remarks>
    Private Delegate Sub delegate_void_clearSelectedItems(ByVal listView As System.Windows.Forms.ListView)
    Private Sub clearSelectedItems(ByVal listView As System.Windows.Forms.ListView)
        ' Clears all items, not only the selected ones, on the UI thread.
        If listView.InvokeRequired Then
            listView.Invoke(New delegate_void_clearSelectedItems(AddressOf clearSelectedItems), New Object() {listView})
        Else
            listView.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns the first name not present on the device by appending an increasing number, e.g.
    ''' baseName "New" tries "New", then "New1", "New2", and returns the first that Exists reports
    ''' missing.
    ''' </summary>
    Private Function GetAvailableName(ByVal folder As String, ByVal baseName As String) As String
        Dim name As String
        Dim index As Integer
        Dim afcHandle As IntPtr

        name = ""
        index = 0
        ' One handle is fetched up front and reused for every existence check in the loop.
        afcHandle = GetCurrentAfcHandle()
        Do
            name = baseName & IIf(index = 0, "", index.ToString)
            If Not iPodHelper.Exists(afcHandle, folder & "/" & name) Then
                Exit Do
            End If
            index += 1
        Loop
        Return name
    End Function

    ''' <summary>
    ''' Maps a file name to an image-list key; several extensions share one key, and the result is
    ''' typed Object because IIf returns Object.
    ''' </summary>
    Private Function GetIconKey(ByVal fileName As String, ByVal addDot As Boolean, Optional ByVal isFolder As Boolean = False) As Object
        Dim extension As String
        Dim iconKey As String

        iconKey = ""
        If isFolder Then
            iconKey = "folder"
        Else
            ' Lowercasing makes the match case-insensitive against the extension constants; Select
            ' Case takes the first matching branch.
            extension = iPodHelper.GetExtension(fileName).ToLower()
            Select Case extension
                Case FileExtendNameMusic
                    iconKey = FileExtendNameMusic
                ' Log files reuse the text icon key, as do the database, HTML, Fwx and RSS cases
                ' below.
                Case FileExtendNameTxt, FileExtendNameLog
                    iconKey = FileExtendNameTxt
                Case FileExtendNameZip, FileExtendNameRar
                    iconKey = FileExtendNameZip
                Case FileExtendNamePdf
                    iconKey = FileExtendNamePdf
                Case FileExtendNameEpub
                    iconKey = FileExtendNameEpub
                Case FileExtendNameApp
                    iconKey = FileExtendNameApp
                Case CoomanApp.FileExtendName
                    iconKey = CoomanApp.FileExtendName
                Case AidoorApp.FileExtendName
                    iconKey = "aidoor"
                Case FileExtendNameMobi
                    iconKey = "mobi"
                Case FileExtendNameImage, FileExtendNameCompressedFile, FileExtendNameGif, FileExtendNameBmp, FileExtendNamePng
                    iconKey = FileExtendNameImage
                Case FileExtendNameIpa
                    iconKey = FileExtendNameIpa
                Case FileExtendNameVideo
                    iconKey = FileExtendNameVideo
                Case FileExtendNamePList
                    iconKey = FileExtendNamePList
                ' An extension of just a dot yields an empty key, so with addDot the result is
                ' only ".".
                Case "."
                    iconKey = ""
                Case FileExtendNameXML
                    iconKey = FileExtendNameXML
                Case FileExtendNameDeb
                    iconKey = FileExtendNameDeb
                Case FileExtendNameFolder
                    iconKey = TransferType.PhotoAlbum
                Case FileExtendNameDb, FileExtendNameSqlite, FileExtendNameHtml
                    iconKey = FileExtendNameTxt
                Case FileExtend99Reader
                    iconKey = "99reader"
                Case FileExtendNameAfc2
                    iconKey = FileExtendNameAfc2
                Case FileExtendNameFwx
                    iconKey = FileExtendNameTxt
                Case FileExtendNameRss
                    iconKey = FileExtendNameTxt
                Case FileExtendNameForder
                    iconKey = "folder"
                ' Any unlisted extension falls back to the same key as FileExtendNameFolder.
                Case Else
                    iconKey = TransferType.PhotoAlbum
            End Select
        End If

        ' addDot appends a trailing "." to whatever key was chosen, including "folder".
        Return iconKey & IIf(addDot, ".", "")
    End Function

    ''' <summary>
    ''' Returns True as soon as a GetAppInfo call succeeds, leaving appName and appVersion as that
    ''' call set them through ByRef; otherwise returns False.
    ''' </summary>
    Private Function FindAppInfo(ByVal appPath As String, ByRef appName As String, ByRef appVersion As String, Optional ByVal force As Boolean = False) As Boolean
        If GetAppInfo(appPath & "", appName, appVersion, force) Then Return True
        If GetAppInfo(appPath & "", appName, appVersion, force) Then Return True
        If GetAppInfo(appPath & "", appName, appVersion, force) Then Return True
        If GetAppInfo(appPath & "", appName, appVersion, force) Then Return True
        If GetAppInfo(appPath & "", appName, appVersion, force) Then Return True
        Return False
    End Function

    Private Function GetIconSuffix() As String
        Dim productType As String
        Dim number As Integer
        Dim number2 As Integer
        Dim number3 As Integer

        ' Computed only on the first call; later calls return the cached value even if the device
        ' changes.
        If _iconSuffix Is Nothing Then
            _iconSuffix = String.Empty
            productType = iPodHelper.ProductType.ToLower()
            If productType.Contains("") Then
                ' Val reads the leading number of the cleaned product type and stops at the first
                ' non-numeric character, so text with no leading digits gives 0 and keeps the
                ' empty suffix.
                number = CInt(Val(Replace(Replace(productType, "", ""), "", "")))
                If number >= 31 Then
                    _iconSuffix = ""
                End If
            ElseIf productType.StartsWith("") Then
                number2 = CInt(Val(Replace(Replace(productType, "", ""), "", "")))
                If number2 >= 31 Then
                    _iconSuffix = ""
                End If
            ElseIf productType.Contains("") Then
                number3 = CInt(Val(Replace(Replace(productType, "", ""), "", "")))
                ' This branch uses a higher threshold than the two above.
                If number3 >= 41 Then
                    _iconSuffix = ""
                End If
            End If
        End If
        Return _iconSuffix
    End Function

    Private Sub SetIconPath(ByVal item As System.Windows.Forms.ListViewItem, ByVal appPath As String, ByVal iconFile As String)
        Dim toFile As String
        Dim iconImage As Image

        ' The cache file is named after the last segment of appPath plus the PNG extension, so
        ' apps with the same folder name share one cache file.
        toFile = _iconCachePath & Path.GetFileName(appPath) & FileExtendNamePng
        ' Download attempts run in order and stop at the first success: the given icon file, then
        ' the name built from AppConfig.NameOrDisplayName, then the device-specific suffix, then
        ' the item name.
        If Not (iPodHelper.DownFromPhone(appPath & "/" & iconFile, toFile) OrElse iPodHelper.DownFromPhone(appPath & String.Format(IconFileName, AppConfig.NameOrDisplayName), toFile)) Then
            If Not iPodHelper.DownFromPhone(appPath & String.Format(IconFileName, GetIconSuffix()), toFile) Then
                iPodHelper.DownFromPhone(item.Name & FileExtendNamePng, toFile)
            End If
        End If
        ' If every download failed and no earlier copy is cached, the item keeps its existing
        ' image.
        If Not File.Exists(toFile) Then Return
        ' Each item name is added to the image list only once, so repeated calls do not duplicate
        ' images.
        If Not imageList1.Images.ContainsKey(item.Name) Then
            iconImage = Image.FromFile(toFile)
            If Not iconImage Is Nothing Then
                imageList1.Images.Add(item.Name, iconImage)
                ' The image key is set only in large-icon view; other views keep their current
                ' key.
                If tbListView1.View = View.LargeIcon Then item.ImageKey = item.Name
            End If
        End If
    End Sub

#End Region

End Class

End Namespace
