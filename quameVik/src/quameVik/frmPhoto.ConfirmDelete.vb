Imports Welmero.Components
Imports SharePodLib.Parsers.Artwork

Namespace quameVik

''' <summary>What the photo screen asks the user to confirm taking away.</summary>
Public Enum ConfirmType
    Photo
End Enum

Partial Public Class frmPhoto

    Private Delegate Sub UpdateIndexHandler(ByVal index As Integer, ByVal index2 As Integer)

    ''' <summary>The list of photos shown now.</summary>
    Private ReadOnly Property lvPhoto As tbListView
        Get
            Return GetCurrentListView()
        End Get
    End Property

    ''' <summary>Asks the user whether the selected items may be taken out of the album.</summary>
    Private Function ConfirmDelete(ByVal type As ConfirmType) As Boolean
        Dim strText As String = Language.GetString(LS.PHOTO_DELETE_WARN3)
        If type = ConfirmType.Photo Then strText = String.Format(strText, String.Empty, lvPhoto.SelectedItems.Count)
        Return tbMessageBox.Show(Me, strText, Language.GetString(LS.quameVik_WARNING_DLG_TITLE), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes
    End Function

    ''' <summary>Shows the count of a node's items beside it.</summary>
    Private Sub SetNodeIcon(ByVal node As tbTreeNode, ByVal count As Integer)
        If node Is Nothing Then Return
        node.NodeNumber = count
    End Sub

    ''' <summary>The number of photos (rows) of a list.</summary>
    Private Function GetPhotoCount(ByVal items As List(Of ListViewItem)) As Integer
        If items Is Nothing Then Return 0
        Return items.Count
    End Function

    ''' <summary>Writes what the camera roll's lists hold to the log.</summary>
    Private Sub LogDebug()
        Welmero.CoreFoundation.Common.Log(String.Format("frmPhoto camera roll: {0} photos, {1} videos", If(lvPhotoCamera Is Nothing, 0, lvPhotoCamera.Items.Count), If(lvPhotoVideo Is Nothing, 0, lvPhotoVideo.Items.Count)))
    End Sub

    ''' <summary>Shows the number of videos under the list (the video wording of the count).</summary>
    Private Sub UpdateListViewVideoCount(ByVal count As Integer)
        UpdateListViewItemCount(count)
    End Sub

    ''' <summary>The row of a photo of the photo database.</summary>
    Private Function CreateListViewItem3(ByVal item As PhotoItem) As ListViewItem
        Return Create_ImageItem(item)
    End Function

End Class
End Namespace
