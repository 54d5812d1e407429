' Builds the summary line shown when a device tree node is selected, then refreshes the album
' view. The node's Tag is walked as a collection of Track objects to total their Length.Seconds
' values and file sizes, while the item count comes from the rows in dgvDetail. The text is a
' localized count phrase chosen by mSelectMediaType, followed by a duration part and a formatted
' size, and is passed to SetLabelText. The album view then follows the first selected grid row, or
' is cleared.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports SharePodLib.Parsers.iTunesDB

Namespace quameVik
    Partial Public Class frmMediaBase
        Inherits frmDeviceBase

#Region "Feilds"
#End Region

        Private Sub OnSelectTreeNode()
            Dim count As Integer = 0
            Dim total As Long = 0
            Dim length As Integer = 0
            Dim mediaTrack As Track
            Dim desc As String

            ' With no selected node or no Tag the method returns before touching anything, so the
            ' previous label and album stay as they were.
            If tvwDevice.SelectedNode Is Nothing Then
                Return
            End If

            If tvwDevice.SelectedNode.Tag Is Nothing Then
                Return
            End If

            ' Tag must hold an enumerable of Track. The byte total is kept in a Long so it can
            ' exceed Integer range.
            For Each mediaTrack In tvwDevice.SelectedNode.Tag
                length += mediaTrack.Length.Seconds
                total += mediaTrack.FileSize.ByteCount
            Next

            ' The count shown is the grid's row count, not the number of tracks in Tag; an empty
            ' grid clears the label and album instead of building text.
            count = dgvDetail.Rows.Count
            If count <= 0 Then
                SetLabelText(String.Empty, MediaKey.None)
                SetAlbum(Nothing)
                Return
            End If

            desc = ""
            ' Each listed media type picks its own localized format with the count as argument;
            ' any other type leaves desc empty, yet the duration and size parts are still
            ' appended.
            Select Case mSelectMediaType
                Case CType(1, MediaType), CType(-2, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(192880)), count)
                Case CType(2, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(192928)), count)
                Case CType(4194304, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(192976)), count)
                Case CType(16384, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193024)), count)
                Case CType(4, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193078)), count)
                Case CType(2097154, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193130)), count)
                Case CType(64, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193176)), count)
                Case CType(8, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193226)), count)
                Case CType(1048577, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193282)), count)
                Case CType(32, MediaType)
                    desc = String.Format(Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193338)), count)
            End Select

            ' A zero total skips the duration part. Above 3600 it is shown in hours, otherwise in
            ' minutes, rounded to one decimal: 5400 gives 1.5 hours, 90 gives 1.5 minutes, and
            ' exactly 3600 stays in minutes as 60.
            If length > 0 Then
                If length > 3600 Then
                    desc = desc & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193396) & CStr(Math.Round(length / 3600.0F, 1)) & Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193402))
                Else
                    desc = desc & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193438) & CStr(Math.Round(length / 60.0F, 1)) & Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193444))
                End If
            End If

            ' The size always ends the text, formatted from the byte total.
            desc = desc & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(193484) & Utility.FormatFileSize(total)

            SetLabelText(desc, MediaKey.None)

            ' Only the first selected row drives the album view through OnRowClick.
            If dgvDetail.SelectedRows.Count > 0 Then
                OnRowClick(dgvDetail.SelectedRows(0))
            Else
                SetAlbum(Nothing)
            End If
        End Sub
    End Class
End Namespace
