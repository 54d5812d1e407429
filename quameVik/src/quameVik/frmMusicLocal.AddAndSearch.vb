' Gathers music files from folders into a music database and filters the music grid by search
' text. AddFolder scans each folder recursively and passes the matches to MusicAddFiles, which
' files them under a monitored folder record (or a new one) before handing that record to mManage.
' In search, the context-menu handlers keep one search mode checked and pass its key to
' txtSearch_Search, which picks the columns that RefreshMusicList compares. Rows match on raw
' text, full pinyin or first-letter pinyin.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Imports quameVik
Imports Welmero.Components
Imports quameVik.Android.ADB
Imports Welmero.CoreFoundation
Imports quameVik.RecoveryMode
Imports quameVik.iPhone.iFunBox
Imports quameVik.Android.SUP
Imports quameVik.Android
Imports quameVik.Video

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits frmDeviceBase

    Private Function IsMusicFile(ByVal strFile As String) As Boolean
        IsMusicFile = False
        ' The extension is lowercased before comparison; Path.GetExtension yields an empty string
        ' for a name without an extension, so such files also count as music here.
        Dim fileExtension As String = CStr(Path.GetExtension(strFile)).ToLower
        If fileExtension = Define.filetype_m4a OrElse fileExtension = Define.filetype_m4p OrElse fileExtension = "" OrElse fileExtension = "" Then
            IsMusicFile = True
        End If
    End Function

    Private Sub AddFolder(ByVal lstFolderName As List(Of String))
        If lstFolderName Is Nothing OrElse lstFolderName.Count <= 0 Then
            Exit Sub
        End If
        ' The list is created once, outside the folder loop, so each MusicAddFiles call gets the
        ' files of every folder scanned so far, not just the current one.
        Dim lstFileName As New List(Of String)
        For Each folder As String In lstFolderName
            ' AllDirectories makes the scan include every subfolder.
            For Each fileName As String In Directory.GetFiles(folder, "*.*", SearchOption.AllDirectories)
                If IsMusicFile(fileName) Then
                    lstFileName.Add(fileName)
                    ' Lets the UI process messages during a long scan.
                    Application.DoEvents()
                End If
            Next
            MusicAddFiles(lstFileName, folder)
        Next
    End Sub

    Protected Overridable Sub MusicAddFiles(ByRef list As List(Of String), Optional ByVal strFolder As String = "")
        If list Is Nothing Then
            Exit Sub
        End If
        If list.Count = 0 Then
            Exit Sub
        End If

        ' By default the folder record is chosen by the first file's directory; a non-empty
        ' strFolder takes priority.
        Dim directoryName As String = Path.GetDirectoryName(list(0))
        If strFolder <> "" Then
            directoryName = strFolder
        End If

        SetPnlStatus(True)
        SetLbText(Me, Language.GetString("load_music"))
        ' The CType cast throws InvalidCastException unless mManage is a MusicDB. A folder that is not
        ' yet monitored gets a new "other" FolderInfo.
        Dim monitorInfo As FolderInfo = CType(mManage, MusicDB).Get_MonitoredFolder(directoryName)
        If monitorInfo Is Nothing Then
            monitorInfo = FolderInfo.CreateOtherFolderInfo(directoryName)
            monitorInfo.MonitorState = MonitorState.Show
        End If

        monitorInfo.MonitorState = MonitorState.Show
        monitorInfo.SongList.AddRange(list)
        mManage.AddFiles(monitorInfo)

        If list.Count <= 0 Then
            Exit Sub
        End If
        ' Tag holds the expected row count once the files load, e.g. 10 existing rows plus 3 new
        ' files gives 13.
        Me.Tag = dgvMusic.Rows.Count + list.Count
    End Sub

    Private Sub AfterDeleteFile()
        ' Marshals the call onto the UI thread, where the layout change must happen.
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf AfterDeleteFile))
        Else
            Utility.WaitSeconds(3)
            ' Collapses the second row of pnlRight after Utility.WaitSeconds(3).
            pnlRight.RowStyles(1).Height = 0
        End If
    End Sub

    Private Sub ReloadMusicList(ByVal sender As Object)
    End Sub

    Private Sub txtSearch_Search(ByVal strSearch As String)
        dgvMusic.ResumeLayout()
        ' Keydefault searches artist, album and title together; a key matching no case leaves the
        ' rows unchanged.
        Select Case strSearch
            Case Define.keydefault
                RefreshMusicList(True, True, True)

            Case Define.key_artist
                RefreshMusicList(True, False, False)

            Case Define.key_album
                RefreshMusicList(False, True, False)

            Case Define.key_title
                RefreshMusicList(False, False, True)

        End Select
        dgvMusic.SuspendLayout()
    End Sub

    Private Sub RefreshMusicList(ByVal bArtist As Boolean, ByVal bAlbum As Boolean, ByVal bTitle As Boolean)
        Dim txt As String = txtSearch.Text.Trim().ToLower()

        ' An empty or whitespace-only search shows every row again.
        If Len(txt) = 0 Then
            For Each readonlyrow As DataGridViewRow In dgvMusic.Rows
                If Not readonlyrow.Visible Then
                    readonlyrow.Visible = True
                End If
            Next
            Exit Sub
        End If

        ' A row stays visible if any enabled column matches; with only bArtist set, a row whose
        ' artist is "Adele" stays visible for "del". The "make" column is the one compared for
        ' album.
        For Each readonlyrow As DataGridViewRow In dgvMusic.Rows
            If bArtist AndAlso IsSearchText(CStr(readonlyrow.Cells("artist").Value & ""), txt) Then
                readonlyrow.Visible = True
            ElseIf bAlbum AndAlso IsSearchText(CStr(readonlyrow.Cells("make").Value & ""), txt) Then
                readonlyrow.Visible = True
            ElseIf bTitle AndAlso IsSearchText(CStr(readonlyrow.Cells("songname").Value & ""), txt) Then
                readonlyrow.Visible = True
            Else
                readonlyrow.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' txt arrives trimmed and lowercased from RefreshMusicList, so the match is case-insensitive;
    ''' both pinyin forms are computed before any check, even when the plain text already matches.
    ''' </summary>
    Private Function IsSearchText(ByVal readonlyrow As String, ByVal txt As String) As Boolean
        Dim readonlyrow2 As String = readonlyrow.ToLower()
        Dim fullPinYin As String = PinYinClass.MakePinYin(readonlyrow2, PinYinOptions.Default).ToLower()
        Dim pinYin As String = PinYinClass.MakePinYin(readonlyrow2, PinYinOptions.FirstLetterOnly).ToLower()

        If readonlyrow2.Contains(txt) Then
            Return True
        End If
        If fullPinYin.Contains(txt) Then
            Return True
        End If
        If pinYin.Contains(txt) Then
            Return True
        End If
        Return False
    End Function

    Private Sub SearchByCheckedType(ByVal sender As Object, ByVal e As EventArgs)
        ' The first checked item's Name is used as the search key, so item names must equal the
        ' Define keys; with nothing checked, no filtering happens.
        For Each tsmi As ToolStripMenuItem In cmsSearch.Items
            If tsmi.Checked Then
                Me.txtSearch_Search(tsmi.Name)
                Exit For
            End If
        Next
    End Sub

    Protected Sub txtSearch_SearchTypeClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.SearchTypeClick
        ' Opens the menu 10 pixels in from the left of the box, 4 pixels above its bottom edge.
        cmsSearch.Show(txtSearch, New Point(10, txtSearch.Height - 4))
    End Sub

#Region "搜索"
    Private Sub tsmiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unchecking every item before checking one keeps exactly one search mode selected, which
        ' SearchByCheckedType depends on.
        For Each tsmi As ToolStripMenuItem In cmsSearch.Items
            tsmi.Checked = False
        Next
        Me.tsmiAll.Checked = True
        Me.txtSearch_Search(Define.keydefault)
    End Sub

    Private Sub tsmiTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each tsmi As ToolStripMenuItem In cmsSearch.Items
            tsmi.Checked = False
        Next
        Me.tsmiTitle.Checked = True
        Me.txtSearch_Search(Define.key_title)
    End Sub

    Private Sub tsmiArtist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each tsmi As ToolStripMenuItem In cmsSearch.Items
            tsmi.Checked = False
        Next
        Me.tsmiArtist.Checked = True
        Me.txtSearch_Search(Define.key_artist)
    End Sub

    Private Sub tsmiAlbum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each tsmi As ToolStripMenuItem In cmsSearch.Items
            tsmi.Checked = False
        Next
        Me.tsmiAlbum.Checked = True
        Me.txtSearch_Search(Define.key_album)
    End Sub
#End Region

End Class
End Namespace
