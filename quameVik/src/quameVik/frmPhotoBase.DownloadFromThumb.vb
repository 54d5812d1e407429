' Saves the photos selected in the current list view to a folder as JPEG files, recording each
' written path in mDownloadFiles. Unless the save comes from a drag, existing files trigger a
' prompt that chooses whether to skip, cancel or write under a new name. Progress goes through
' ShowProgress, and the abort button and window refresh are switched on for the loop and restored
' in a Finally. The partial class also shows over-limit files in a warning box, selects every list
' item, positions the select-all button and updates the file count label from any thread.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.CompilerServices
Imports Welmero.Components
Imports quameVik.CoreAudio
Imports SharePodLib
Imports SharePodLib.Parsers.Artwork
Imports SharePodLib.Photos
Imports quameVik.Android
Imports quameVik.iPhone
Imports Microsoft.Win32
Imports System.Text
Imports quameVik.Core
Imports Welmero.Device
Imports quameVik.Version

Namespace quameVik
Partial Public Class frmPhotoBase
    Inherits quameVik.frmFileBase

    ''' <summary>
    ''' Format string with one placeholder, filled with the total number of over-limit files when a
    ''' list in CheckExceedLimited is cut short.
    ''' </summary>
    Private mExceedTotalFormat As String

    ''' <summary>
    ''' Each selected item's photo is read from the Tag of its third subitem. When isDrag is True,
    ''' no existence check is made, so existing files are overwritten.
    ''' </summary>
    Protected Sub DownloadPhotoFromiThumb(ByVal strFolder As String, Optional ByVal isDrag As Boolean = False)
        Dim listview As Welmero.Components.tbListView = Me.GetCurrentListView()
        Dim selectedItemsCount As Integer = listview.SelectedItems.Count

        Dim unPrompt As Boolean
        Dim i As Integer = 0
        Dim pic As Image
        Dim filePath As String

        mIsUpload = False
        ShowProgress("", 0, selectedItemsCount, ProgressAction.Prepair)
        RefreshInWindows(False)
        UpdateButtonAbortStatus(True)
        Application.DoEvents()

        mDownloadFiles.Clear()
        i = 0
        unPrompt = False

        ' Keeps the last choice from the dialog across items, so once the user ticks UnPrompt that
        ' choice applies to every later existing file. With only one item selected the dialog
        ' never appears, this stays None and an existing file is overwritten.
        Dim mDownloadFile As FileOperate = FileOperate.None
        Try
        For Each lvItem As ListViewItem In listview.SelectedItems
            Dim photo As IPodImage = CType(lvItem.SubItems(2).Tag, IPodImage)
            Dim format As IPodImageFormat = photo.SrcImageFormat
            filePath = Path.Combine(strFolder, lvItem.Text & ".jpeg")

            If Not isDrag Then
                If IO.File.Exists(filePath) AndAlso unPrompt = False AndAlso selectedItemsCount > 1 Then
                    If mMessageForm Is Nothing Then
                        mMessageForm = New frmFileExist(mApplication)
                    End If
                    mMessageForm.Path = filePath
                    mMessageForm.ShowDialog()

                    unPrompt = mMessageForm.UnPrompt
                    mDownloadFile = mMessageForm.Operate
                End If

                ' Skip continues before the progress call, so skipped items do not advance i.
                If IO.File.Exists(filePath) Then
                    If mDownloadFile = FileOperate.Cancel Then
                        mCancel = True
                        Exit For
                    ElseIf mDownloadFile = FileOperate.Skip Then
                        Continue For
                    ElseIf mDownloadFile = FileOperate.CopyNew Then
                        filePath = CreateNewPathOnPC(filePath)
                    End If
                End If
            End If

            ' If no image comes back, nothing is written and no path is recorded, but progress
            ' still advances.
            pic = photo.Image(format)

            If pic IsNot Nothing Then
                Try
                    pic.Save(filePath, System.Drawing.Imaging.ImageFormat.Jpeg)
                Finally
                    pic.Dispose()
                End Try
                mDownloadFiles.Add(filePath)
            End If

            ' Progress is reported before the increment, so the first item shows 0 of the count.
            ' The call after the loop reports the full count even after a cancel.
            ShowProgress(lvItem.Text, i, selectedItemsCount, ProgressAction.Completed)
            i = i + 1

            Application.DoEvents()

            ' mCancel can also change while DoEvents runs other UI events.
            If mCancel = True Then
                Exit For
            End If
        Next
        ShowProgress("", selectedItemsCount, selectedItemsCount, ProgressAction.Completed)
        Finally
            RefreshInWindows(True)
            UpdateButtonAbortStatus(False)
        End Try
    End Sub

    Protected Overrides Function GetAfcHandle() As IntPtr
        Return mDevice.MobileAfcHandle
    End Function

    ''' <summary>
    ''' Lists files over the limit, video names on separate lines and audio names separated by
    ''' spaces. Each list stops after 11 names: with 15 entries, the 11th is followed by an ellipsis
    ''' and the total 15. With exactly 11 entries, all are shown and no ellipsis is added.
    ''' </summary>
    Private Sub CheckExceedLimited(ByRef exceedVideo As List(Of String), ByRef exceedAudio As List(Of String))
        Dim i As Integer = 0
        If (exceedVideo Is Nothing OrElse exceedVideo.Count <= 0) AndAlso (exceedAudio Is Nothing OrElse exceedAudio.Count <= 0) Then
            Return
        End If

        Dim message As String = String.Empty
        Dim warning As String

        If exceedVideo IsNot Nothing AndAlso exceedVideo.Count > 0 Then
            message = Language.GetString("fei") & Language.GetString("exceed ")

            For Each item As String In exceedVideo
                i = i + 1
                message = message & vbLf & Path.GetFileName(item)

                If i > 10 AndAlso exceedVideo.Count > i Then
                    message = message & vbCrLf & " ..." & vbCrLf
                    message = message & " " & String.Format(Me.mExceedTotalFormat, exceedVideo.Count)
                    Exit For
                End If
            Next
        End If

        warning = ""

        If exceedAudio IsNot Nothing AndAlso exceedAudio.Count > 0 Then
            i = 0

            ' The blank line between the sections is added only when the video section exists.
            If message.Length > 0 Then
                message = message & vbCrLf & vbCrLf
            End If

            warning = Language.GetString("dlg") & Language.GetString("dlh")

            For Each item As String In exceedAudio
                i = i + 1
                warning = warning & " " & Path.GetFileName(item)

                If i > 10 AndAlso exceedAudio.Count > i Then
                    warning = warning & " ..." & vbCrLf
                    warning = warning & " " & String.Format(Me.mExceedTotalFormat, exceedAudio.Count)
                    Exit For
                End If
            Next
        End If

        tbMessageBox.Show(message & warning, Language.GetString("dll"), MessageBoxButtons.OK, MessageBoxIcon.Hand)
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click
        Try
            Dim count As Integer = 0

            ' Messages are pumped every 50 items to keep the window responsive, so 120 items pump
            ' twice. Any exception stops the selection silently.
            For Each item As ListViewItem In Me.GetCurrentListView().Items
                count = count + 1

                item.Selected = True

                If count Mod 50 = 0 Then
                    Application.DoEvents()
                End If
            Next

            Me.GetCurrentListView().Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AdjustSelectAllLocation(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As Welmero.Components.tbButton = btnSelectAll
        ' The select-all button's right edge sits 15 pixels left of the refresh button's left
        ' edge, and its top stays unchanged.
        Dim location As Point = New Point(btnRefresh.Left - btnSelectAll.Width - 15, btnSelectAll.Top)
        button.Location = location
    End Sub

    Public Sub SetTotalCount(ByVal count As Integer)
        ' From another thread, Invoke blocks until the UI thread reruns this method with the same
        ' count.
        If Me.InvokeRequired Then
            Me.Invoke(New SetTotalCountHandler(AddressOf Me.SetTotalCount), count)
        Else
            Me.lblFileCount.Text = String.Format(Language.GetString("terAcrossis you"), count)
        End If
    End Sub

End Class
End Namespace
