' Filters files dropped on the form by extension, using the current media type in mMediaType, and
' passes the accepted paths to a background thread that adds them under the device tree's selected
' node. A second path summarizes that node's tracks: item count, total duration and total size go
' into one label, and the first grid row's details go into another. mMediaType drives both the
' drop filter and the summary wording. mainThread holds the latest worker, and the stoped flag
' lets the form refuse drops.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports SharePodLib.Parsers
Imports System.Threading

Namespace Welmero.AppUnion
    Partial Public Class iPodManage
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' While True, every drop is ignored before any file is examined.
        ''' </summary>
        Dim stoped As Boolean
        ''' <summary>
        ''' Worker started by the latest drop; a new drop aborts it if it has not stopped, then
        ''' replaces it.
        ''' </summary>
        Dim mainThread As Thread

        Private Sub iPodManage_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs)
            Dim files As String()
            Dim fileNames As List(Of String)
            Dim exten As String

            If Not Me.Visible Then
                Return
            End If
            If stoped Then
                Return
            End If
            ' FileDrop data is the array of full paths of the dropped items.
            files = e.Data.GetData(DataFormats.FileDrop)

            fileNames = New List(Of String)
            For Each s In files
                ' Concatenating "" turns a Nothing result into an empty string, and lowercasing
                ' makes "Song.MP3" match ".mp3"; the extension keeps its leading dot.
                exten = IO.Path.GetExtension(s) & ""
                exten = exten.ToLower()
                ' Each media type has its own accepted extensions, and a file matching none is
                ' skipped without notice; for example, under Audiobook a dropped ".mp3" is left
                ' out and only ".m4b" passes, while VoiceMemo has no case and accepts nothing.
                Select Case Me.mMediaType
                    Case iTunesDB.MediaType.Audio, iTunesDB.MediaType.AllAudio
                        Select Case exten
                            Case ".mp3", ".wma", ".m4a", ".m4b"
                                fileNames.Add(s)
                        End Select

                    Case iTunesDB.MediaType.Audiobook
                        Select Case exten
                            Case ".m4b"
                                fileNames.Add(s)
                        End Select

                    Case iTunesDB.MediaType.Podcast
                        Select Case exten
                            Case ".mp3", ".m4a", ".m4v", ".mp4"
                                fileNames.Add(s)
                        End Select

                    Case iTunesDB.MediaType.Video
                        Select Case exten
                            Case ".mp4", ".mov", ".m4v", ".ipod", ".m4a", ".avi", ".wmv", ".mpg", ".flv"
                                fileNames.Add(s)
                        End Select

                    Case iTunesDB.MediaType.MusicVideo
                        Select Case exten
                            Case ".mp3", ".wma", ".m4a", ".m4b", ".m4p", ".3gp", ".3g2", ".mov", ".m4v", ".mp4"
                                fileNames.Add(s)
                        End Select

                    Case iTunesDB.MediaType.iTunesUVideo
                        Select Case exten
                            Case ".mp4", ".m4v", ".ipod", ".mov", ".avi", ".wmv", ".mpg", ".flv"
                                fileNames.Add(s)
                        End Select

                    Case iTunesDB.MediaType.TVShow
                        Select Case exten
                            Case ".m4v"
                                fileNames.Add(s)
                        End Select

                    Case iTunesDB.MediaType.Ringtone
                        Select Case exten
                            Case ".m4r", ".mp3", ".m4a"
                                fileNames.Add(s)
                        End Select

                    Case iTunesDB.MediaType.Applications
                        Select Case exten
                            Case ".ipa", ".pxl"
                                fileNames.Add(s)
                        End Select
                End Select

            Next
            ' Any exception from aborting or starting the worker is swallowed here, so a failed
            ' drop shows no message.
            Try
                If mainThread IsNot Nothing Then
                    If mainThread.ThreadState <> ThreadState.Stopped Then
                        mainThread.Abort()
                    End If
                End If
                ' The filtered paths reach the worker as its single Start argument, which is why
                ' AddNewFiles takes an Object.
                mainThread = New Thread(AddressOf AddNewFiles)

                With mainThread
                    ' A background thread does not keep the process alive if the form closes
                    ' mid-add.
                    .IsBackground = True
                    .Start(fileNames.ToArray())
                End With

            Catch ex As Exception

            End Try

            Return
        End Sub

        ''' <summary>
        ''' Runs on the worker: casts the argument back to the path array and calls AddMedia with
        ''' the node selected at that moment and the current media type; any failure is reported
        ''' through Echo instead of ending the thread.
        ''' </summary>
        Private Sub AddNewFiles(fileArray As Object)
            Try
                Dim fileList As String() = DirectCast(fileArray, String())
                AddMedia(fileList, tvwDevice.SelectedNode, Me.mMediaType)
            Catch ex As Exception
                Echo(ex.ToString())
            End Try
            Return
        End Sub

        Private Sub UpdateInfomation(gridRow As DataGridViewRow)
            Dim t As iTunesDB.Track
            ' The row's Tag must hold an iTunesDB.Track for this assignment to work.
            t = gridRow.Tag

            lblFilePath.Text = t.Details

        End Sub

        ''' <summary>
        ''' Sums seconds and bytes over the tracks held in the selected node's Tag, counts grid
        ''' rows, and builds the summary text.
        ''' </summary>
        Private Sub UpdateCurrent()

            Dim t As iTunesDB.Track
            Dim count As Integer
            Dim sec As Integer
            Dim byteCount As Long
            Dim msg As String

            count = 0
            byteCount = 0
            sec = 0
            For Each t In tvwDevice.SelectedNode.Tag
                sec += t.Length.Seconds
                byteCount += t.FileSize.ByteCount
            Next
            ' The shown count is the grid's row count, not the number of tracks summed above.
            count = Me.dgvDetail.Rows.Count
            If count <= 0 Then
                Me.lblFilePath.Text = ""
                Me.lblTotalCount.Text = ""
                Return
            End If

            msg = ""
            ' Most types use a localized format string filled with the count; Podcast uses fixed
            ' text, and an unlisted type leaves msg empty so only duration and size appear.
            Select Case Me.mMediaType
                Case iTunesDB.MediaType.Audio, iTunesDB.MediaType.AllAudio
                    msg = String.Format(Language.GetString("Music"), count)

                Case iTunesDB.MediaType.Video
                    msg = String.Format(Language.GetString("Movies"), count)

                Case iTunesDB.MediaType.Applications
                    msg = String.Format(Language.GetString("Application"), count)

                Case iTunesDB.MediaType.Ringtone
                    msg = String.Format(Language.GetString("Ringtones"), count)

                Case iTunesDB.MediaType.Podcast
                    msg = String.Format("Podcasts {0}", count)

                Case iTunesDB.MediaType.iTunesUVideo
                    msg = String.Format(Language.GetString("All Videos"), count)

                Case iTunesDB.MediaType.TVShow
                    msg = String.Format(Language.GetString("TV Shows"), count)

                Case iTunesDB.MediaType.Audiobook
                    msg = String.Format(Language.GetString("Audiobooks"), count)

                Case iTunesDB.MediaType.VoiceMemo
                    msg = String.Format(Language.GetString("Voice Memos"), count)

                Case iTunesDB.MediaType.MusicVideo
                    msg = String.Format(Language.GetString("Music Videos"), count)

            End Select

            If sec > 0 Then
                ' Above one hour the total is shown in hours to one decimal: 5400 seconds gives
                ' 1.5; exactly 3600 stays in minutes as 60, and 90 seconds gives 1.5 minutes.
                If sec > 3600 Then
                    msg &= " " & System.Math.Round(sec / 3600.0F, 1) & Language.GetString("Hours")
                Else
                    msg &= " " & System.Math.Round(sec / 60.0F, 1) & Language.GetString("Minutes")
                End If
            End If

            msg &= " - " & Utility.FormatFileSize(byteCount)

            Me.lblTotalCount.Text = msg
            ' Row 0 exists here because the empty grid case returned earlier.
            Me.UpdateInfomation(Me.dgvDetail.Rows(0))

        End Sub

    End Class

End Namespace
