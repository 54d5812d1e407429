' Manages playlists in the connected device's iTunesDB through the device tree view. Creating a
' playlist adds both a database playlist and a tree node keyed by the prefix plus the playlist Id,
' and deleting removes both. Tracks from the selected grid rows are added to or removed from a
' playlist. Each playlist node's Tag holds that playlist's track collection, so every change
' refreshes the Tag and the count shown on the node.
Imports Welmero.Utils
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits Welmero.Components.tbBaseGuiForm

#Region "变量定义"

#End Region

#Region "树节点操作"

    ''' <summary>
    ''' Only acts when the device is ready, then selects and highlights the new node.
    ''' </summary>
    Private Sub SubAddPlaylist()
        If IsDeviceReady() Then
            Dim sName As String = GetNewPlaylistName()
            Me.tvwDevice.SelectedNode = Me.AddSubNode(sName)
            GetNodeHighLight(Me.tvwDevice.SelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' The playlist is added to the database first so its Id can form the node key that
    ''' SubNodeClick later looks up.
    ''' </summary>
    Private Function AddSubNode(ByVal sName As String) As tbTreeNode
        Dim playlist As SharePodLib.Parsers.iTunesDB.Playlist
        playlist = CType(mIPod.Playlists, SharePodLib.Parsers.iTunesDB.PlaylistList).Add(sName)
        Dim node As New tbTreeNode(PlaylistNodeKeyPrefix & CStr(playlist.Id), sName, Me.tvwDevice.ForeColor, False, False)
        node.SetImage(My.Resources.TreeNode_playlist)
        node.ShowDischarge = True
        node.ShowDischargeUseDelMode = True
        node.Tag = playlist.Tracks

        node.RenameEnable = True
        ' Removing before adding keeps the rename handler from being attached twice.
        RemoveHandler node.TreeNodeTextValidating, AddressOf Me.SubNode_TreeNodeTextValidating
        AddHandler node.TreeNodeTextValidating, AddressOf Me.SubNode_TreeNodeTextValidating
        Me.tvwDevice.Nodes.Add(node)
        Return node
    End Function

    Private Sub SubDeletePlaylist(ByVal sName As String, ByVal Node As tbTreeNode)
        ' Any answer but OK leaves the database and tree untouched, and Cancel is the default
        ' button.
        If MessageBox.Show(String.Format(Language.GetString("确定从iTunesDB中删除列表““{0}””？"), sName), Language.GetString("通知！"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) <> DialogResult.OK Then
            Return
        End If

        ' Only the first playlist with a matching name is removed, and the node is removed even
        ' when no name matches.
        For Each playlist As SharePodLib.Parsers.iTunesDB.Playlist In mIPod.Playlists
            If playlist.Name = sName Then
                mIPod.Playlists.RemovePlaylist(playlist, False)
                Exit For
            End If
        Next

        Node.Remove()
        ' Selects the last remaining node so the tree keeps a selection.
        If Me.tvwDevice.Nodes.Count > 0 Then
            Me.tvwDevice.SelectedNode = Me.tvwDevice.Nodes(Me.tvwDevice.Nodes.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Adds the selected tracks to the playlist named by the sender's text, and does nothing if the
    ''' device is not writable or no playlist has that name.
    ''' </summary>
    Private Sub SubNodeClick(ByVal sender As Object, ByVal e As EventArgs)
        If Not Me.CheckWritable() Then
            Return
        End If

        Dim playlist As SharePodLib.Parsers.iTunesDB.Playlist = CType(mIPod.Playlists, SharePodLib.Parsers.iTunesDB.PlaylistList).GetPlaylistByName(CStr(sender.Text))
        If playlist Is Nothing Then
            Return
        End If

        For Each row As DataGridViewRow In Me.dgvDetail.Rows
            If row.Selected Then
                Dim track As SharePodLib.Parsers.iTunesDB.Track = CType(row.Tag, SharePodLib.Parsers.iTunesDB.Track)
                ' Tracks of any other media type are skipped.
                If track.MediaType = SharePodLib.Parsers.iTunesDB.MediaType.Audio Then
                    playlist.AddTrack(CType(row.Tag, SharePodLib.Parsers.iTunesDB.Track))
                End If
            End If
        Next

        Dim node As tbTreeNode = CType(Me.tvwDevice.Nodes(PlaylistNodeKeyPrefix & CStr(playlist.Id)), tbTreeNode)
        node.Tag = playlist.Tracks
        node.NodeCountNumber = CStr(playlist.TrackCount)
    End Sub

    Private Sub SubRemoveTracks()
        If Not IsDeviceReady() Then
            Return
        End If

        Dim playlist As SharePodLib.Parsers.iTunesDB.Playlist = mIPod.Playlists(CStr(GetTreeNodeName(Me.tvwDevice.SelectedNode)))
        Dim rowsToRemove As New Generic.List(Of DataGridViewRow)
        If playlist IsNot Nothing Then
            For Each row As DataGridViewRow In Me.dgvDetail.SelectedRows
                If playlist.ContainsTrack(CType(row.Tag, SharePodLib.Parsers.iTunesDB.Track)) Then
                    playlist.RemoveTrack(CType(row.Tag, SharePodLib.Parsers.iTunesDB.Track))
                End If
                ' Every selected row leaves the grid, whether or not the playlist held its track.
                rowsToRemove.Add(row)
            Next
            Me.tvwDevice.SelectedNode.Tag = playlist.Tracks

            ' Rows are removed only after the SelectedRows loop has finished.
            Me.dgvDetail.SuspendLayout()
            For Each row As DataGridViewRow In rowsToRemove
                Me.dgvDetail.Rows.Remove(row)
            Next
            Me.dgvDetail.ResumeLayout()

            ' Shows the remaining row count, or a blank when the grid is empty. For example, 3
            ' rows left shows "3" and 0 rows shows "".
            CType(Me.tvwDevice.SelectedNode, tbTreeNode).NodeCountNumber = CStr(IIf(Me.dgvDetail.RowCount > 0, Me.dgvDetail.RowCount, ""))
        End If
    End Sub

#End Region

End Class
End Namespace
