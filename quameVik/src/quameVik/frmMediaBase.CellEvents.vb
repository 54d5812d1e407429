' Filters files dragged onto the media form by the selected media type's extensions, then passes
' the accepted paths, the selected device node and the media type to OnSyncFilePath. Edit-style
' buttons in cells trigger Genius creation, and hovering over them shows a note. The SetLabelText
' overloads keep status text per key in mDictKey. They show it through mApplication when
' InnerMediaView is set, and in lblFileCount otherwise.
Imports SharePodLib.Parsers.iTunesDB
Imports System.IO
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

    Private Sub OnDragEnter(ByVal c As Object, _
                     ByVal e As System.Windows.Forms.DragEventArgs)

        ' Drops are ignored unless SelectTabPage returns true.
        If Not Me.SelectTabPage Then Exit Sub

        Dim arrStr As String()
        Dim ls As System.Collections.Generic.List(Of String)
        Dim strFilePath As String
        Dim strExtension As String

        ' The dropped data is read as a file-drop path array. Each path's lower-cased extension is
        ' checked against the list for the current media type, and only matching paths are
        ' collected in ls.
        arrStr = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        ls = New System.Collections.Generic.List(Of String)
        For i As Integer = 0 To arrStr.Length - 1
            strFilePath = arrStr(i)
            strExtension = (Path.GetExtension(strFilePath) & "").ToLower

            ' Media types without a branch here, such as EBook, accept nothing, so OnSyncFilePath
            ' still runs but with an empty array.
            Select Case Me.mSelectMediaType
                Case MediaType.Music, MediaType.Genius
                    Select Case strExtension
                        Case ".mp3", ".m4a", "", ""
                            ls.Add(strFilePath)
                    End Select
                Case MediaType.Video
                    Select Case strExtension
                        Case ".m4v", ".mp4", ".mov", "", "", "", "", "", ""
                            ls.Add(strFilePath)
                    End Select
                Case MediaType.Podcast
                    Select Case strExtension
                        Case ".mp3", ".mp4", "", ""
                            ls.Add(strFilePath)
                    End Select
                Case MediaType.Audiobook
                    Select Case strExtension
                        Case ""
                            ls.Add(strFilePath)
                    End Select
                Case MediaType.MusicVideo
                    Select Case strExtension
                        Case "", "", "", "", "", "", "", "", "", ""
                            ls.Add(strFilePath)
                    End Select
                Case MediaType.iTunesU
                    Select Case strExtension
                        Case "", "", "", "", "", "", "", ""
                            ls.Add(strFilePath)
                    End Select
                Case MediaType.TVShow
                    Select Case strExtension
                        Case ""
                            ls.Add(strFilePath)
                    End Select
                Case MediaType.Ringtone
                    Select Case strExtension
                        Case "", "", ""
                            ls.Add(strFilePath)
                    End Select
                Case MediaType.Book
                    Select Case strExtension
                        Case ".pdf", ".epub"
                            ls.Add(strFilePath)
                    End Select
            End Select
        Next

        ' The target node is taken at drag-enter time, so it is whatever node was selected when
        ' the drag arrived.
        Me.OnSyncFilePath(New MediaEventArgs(ls.ToArray, Me.tvwDevice.SelectedNode, Me.mSelectMediaType))
    End Sub

    Public Sub dgvMusic_CellButtonClick(sender As Object, e As CellButtonEventArgs)

        ' Only edit cells start CreateGenius; clicks on other button cell types are ignored.
        If TypeOf e.Cell Is tbDataGridViewEditCell Then
            Me.CreateGenius()
        End If

    End Sub

    Private Sub OnCellMouseEnter(c As Object, e As CellButtonEventArgs)
        Try
            Dim p As Point = Cursor.Position
            Dim p2 As Point = Me.PointToClient(p)

            ' The tip is offset 15 right and 10 down from the pointer in form coordinates; a
            ' cursor at client point (100, 50) puts it at (115, 60).
            Dim pnt4 As System.Drawing.Point = New System.Drawing.Point(p2.X + 15, p2.Y + 10)
            If e.Style = CellButtonStyle.Edit Then
                Me.dgvTip.Show(Language.GetString("MediaBase_EditNote"), Me, pnt4)
            Else
                Me.dgvTip.Hide(Me)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Overridable Sub SetAlbum(ByVal img As Image)

    End Sub

    ''' <summary>
    ''' When key is None, it is derived from the selected media type. Music maps to MusicDevice, and
    ''' Book and EBook both map to EBook. Unmapped types keep None.
    ''' </summary>
    Public Overloads Sub SetLabelText(ByVal strText As String, Optional ByVal key As MediaKey = MediaKey.None)

        If key = MediaKey.None Then
            Dim mtype As SharePodLib.Parsers.iTunesDB.MediaType
            mtype = mSelectMediaType

            Select Case mtype
                Case MediaType.Music
                    key = MediaKey.MusicDevice
                Case MediaType.Video
                    key = MediaKey.Video
                Case MediaType.Podcast
                    key = MediaKey.Podcast
                Case MediaType.Book, MediaType.EBook
                    key = MediaKey.EBook
                Case MediaType.Ringtone
                    key = MediaKey.Ringtone
            End Select
        End If

        ' Passing Nothing restores the stored text for the key, or String.Empty if none is stored.
        ' Non-null text is saved only for real keys. None and Temp text is displayed without being
        ' saved, so a later restore returns the earlier stored text.
        If strText Is Nothing Then
            If Me.mDictKey.ContainsKey(key.ToString) Then
                strText = Me.mDictKey.Item(key.ToString)
            Else
                strText = String.Empty
            End If

        ElseIf key = MediaKey.None OrElse key = MediaKey.Temp Then

        Else
            Me.mDictKey.Item(key.ToString) = strText
        End If

        ' With an inner media view, the text goes to the application under FunctionMappingKey
        ' instead of the local label.
        If Me.InnerMediaView IsNot Nothing Then
            Me.mApplication.SetLabelText(Me.FunctionMappingKey, strText)
        Else
            DirectCast(Me.lblFileCount, Label).Text = strText
        End If

    End Sub

    ''' <summary>
    ''' Always stores under the raw sku string, replacing any earlier entry. Unlike the other
    ''' overload, it has no key derivation and no restore on Nothing.
    ''' </summary>
    Public Overloads Sub SetLabelText(ByVal strText As String, ByVal sku As String)
        Me.mDictKey.Item(sku) = strText

        If Me.InnerMediaView IsNot Nothing Then
            Me.mApplication.SetLabelText(Me.FunctionMappingKey, strText)
        Else
            Me.lblFileCount.Text = strText
        End If
    End Sub

End Class
End Namespace
