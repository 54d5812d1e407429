' Finds packages that share an Identifier with a higher-versioned package, lists them, and deletes
' their files on request. DoScanLowVersion compares every pair of packages. It turns each lower
' one into a row through CreateNewPackageInfoByVersion and AddLowVersionItem, which keeps the
' PackageInfo in the row's Tag. The clear handler reads those Tags back to get the paths to
' delete, so the list view is the state shared between scanning and clearing. Both long loops call
' Application.DoEvents so the status labels repaint while they run.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.IO


Namespace Welmero.AppUnion
Partial Public Class frmsetting
    Inherits tbBaseGuiForm

    '开始清除低版本应用
    Private Sub btnClearLowVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearLowVersion.Click
        Dim _backupPaths As List(Of String)
        Dim _packageInfo As PackageInfo


        btnClearLowVersion.Enabled = False
        btnCancel.Enabled = False
        btn_close.Enabled = False
        btnOK.Enabled = True
        ' All paths are gathered from the rows' Tags before any file is touched, and the rows stay
        ' in the list after deletion.
        _backupPaths = New List(Of String)
        For Each _itemInfo As ListViewItem In lvwLowVersionResult.Items
            _packageInfo = CType(_itemInfo.Tag, PackageInfo)
            _backupPaths.Add(_packageInfo.PackagePath)
        Next
        If _backupPaths.Count > 0 Then
            Dim _itemCount As Integer = _backupPaths.Count - 1
            For i As Integer = 0 To _itemCount
                ' A path that no longer exists is skipped without error, but it is still counted
                ' in the status, e.g. "Deleting 2/3: ..." for the second of three.
                If File.Exists(_backupPaths(i)) Then
                    File.Delete(_backupPaths(i))
                End If
                lblClearLowVersionStatus.Text = String.Format("Deleting {0}/{1}: {2}", i + 1, _backupPaths.Count, _backupPaths(i))
                Application.DoEvents()
            Next
            lblClearLowVersionStatus.Text = "Done."
            Application.DoEvents()
        End If
        SetButtonState(True, True)
        ' This comes after SetButtonState, so the clear button stays off whatever that call sets.
        btnClearLowVersion.Enabled = False
    End Sub

    '根据版本号，创建一个软件包信息对象
    Private Function CreateNewPackageInfoByVersion(ByVal software As PackageInfo, ByVal Version As String, ByVal packagePath As String) As PackageInfo
        Dim _new As PackageInfo


        ' Identifier, Name, PackagePath and Version are all overwritten from software after
        ' construction, so the result describes that package; Version and packagePath only reach
        ' the constructor.
        _new = New PackageInfo(Version, packagePath)
        With _new
            .Identifier = software.Identifier
            .Name = software.Name
            .PackagePath = software.PackagePath
            .Version = software.Version
        End With
        Return _new
    End Function

    '在列表中扫描所有的低版本
    Private Sub DoScanLowVersion(ByRef packageInfo As List(Of PackageInfo), ByVal iospath As Integer)
        If packageInfo Is Nothing Then
            Return
        End If
        lvwLowVersionResult.SuspendLayout()
        ' Each item is compared with every other item, earlier or later in the list; an empty
        ' list skips both loops and reports none found.
        For i As Integer = 0 To packageInfo.Count - 1
            For j As Integer = 0 To packageInfo.Count - 1
                If j <> i AndAlso packageInfo.Item(i).Identifier = packageInfo.Item(j).Identifier Then
                    Dim highVersion As String = GetHighVersion(packageInfo.Item(i).Version, packageInfo.Item(j).Version)
                    ' Item i is flagged only when GetHighVersion returns j's version; on equal
                    ' versions, only a later j counts. Example: versions 1.0, 2.0, 2.0 at indices
                    ' 0, 1, 2 flag 0 and 1 and keep 2, the last copy of the highest version.
                    If highVersion = packageInfo.Item(j).Version AndAlso (j > i OrElse highVersion <> packageInfo.Item(i).Version) Then
                        Dim lowverInfo As PackageInfo = CreateNewPackageInfoByVersion(packageInfo.Item(i), packageInfo.Item(j).Version, packageInfo.Item(j).PackagePath)
                        Welmero.CoreFoundation.Common.Log(CStr(i) & ": " & lowverInfo.Version & " " & lowverInfo.PackagePath & " " & lowverInfo.GetFileSize() & " " & lowverInfo.GetDescription())
                        AddLowVersionItem(lowverInfo)
                        ' Only the first other package with the same Identifier and a higher version
                        ' (or an equal one later in the list) is taken, so each outer item adds at most one list row.
                        Exit For
                    End If
                End If
            Next
            Me.lblScanStatus.Text = String.Format("Scanning {0}/{1}, found {2}", (i + 1), packageInfo.Count, Me.lvwLowVersionResult.Items.Count)
            Application.DoEvents()
        Next
        lvwLowVersionResult.ResumeLayout()
        If lvwLowVersionResult.Items.Count > 0 Then
            ' The summary reports iospath as the caller passed it, not the number of packages
            ' scanned.
            Me.lblScanStatus.Text = String.Format("Scanned {0}, found {1}", iospath, lvwLowVersionResult.Items.Count)
        Else
            Me.lblScanStatus.Text = String.Format("Scanned {0}, none found", iospath)
        End If
        Application.DoEvents()
    End Sub

    Private Sub inilvwLowVersionResult()
        lvwLowVersionResult.Columns.Clear()
        Me.lvwLowVersionResult.Columns.Add("colName", "Name", 80)
        ' The File column gets the list width minus 226; the three fixed columns take 200 of that.
        ' Sub-items in AddLowVersionItem follow this column order.
        Me.lvwLowVersionResult.Columns.Add("colFile", "File", Me.lvwLowVersionResult.Width - 226)
        Me.lvwLowVersionResult.Columns.Add("colVersion", "Version", 60)
        Me.lvwLowVersionResult.Columns.Add("colSize", "Size", 60)
        lvwLowVersionResult.SmallImageList = imgLstIcon
    End Sub

    '往列表中添加所有的低版本应用
    Private Sub AddLowVersionItem(ByVal appinfo As PackageInfo)
        Dim _li As ListViewItem

        _li = New ListViewItem(appinfo.Name)
        With _li
            .SubItems.Add(Path.GetFileName(appinfo.PackagePath))
            .SubItems.Add(appinfo.Version)
            .SubItems.Add(appinfo.GetFileSize())
            .ImageIndex = 0
            ' btnClearLowVersion_Click reads this Tag back to get the PackagePath it deletes.
            .Tag = appinfo
        End With
        lvwLowVersionResult.Items.Add(_li)
    End Sub
End Class
End Namespace
