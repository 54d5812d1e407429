' Keeps one grid row per app in step with its uninstall and backup progress, and builds the file
' names and paths used when saving an app. Device event handlers look up the row whose package
' identifier matches packageID, then pass a state to SetUnInstallStatus, which rewrites the row's
' status text, progress value and button states. HasUnInstallApp and SetCopyAppStatus share the
' isfind flag: once it is set, the next copy progress event cancels the transfer. A "1" left in
' the package name cell by the Waiting state is what later makes HasUnInstallApp report the row as
' not available.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.Utils
Namespace Welmero.AppUnion
    Partial Public Class iPhoneUnInstallForm
        Inherits tbBaseGuiForm
        Implements IAppleIntelligenceBackup

        ''' <summary>
        ''' Grid whose rows are searched by package identifier; each row's PACKAGENGINPUTINDEX cell
        ''' carries the package info object in its Tag.
        ''' </summary>
        Private tbDataGridView_TimeArea As Components.tbDataGridView

        ''' <summary>
        ''' Identifier of the app whose device events are being shown; both event handlers locate
        ''' their row by this value.
        ''' </summary>
        Private packageID As String
        ''' <summary>
        ''' Set by HasUnInstallApp when it reaches the row for packageID; read by SetCopyAppStatus
        ''' to cancel the copy in progress.
        ''' </summary>
        Private isfind As Boolean

        ''' <summary>
        ''' Used as a set keyed by identifier followed by version, e.g. "com.sample.app" and "2.1"
        ''' give "com.sample.app2.1"; the stored values are always empty strings.
        ''' </summary>
        Private uninstallSuccessMap As Dictionary(Of String, String)

        ''' <summary>
        ''' Progress is written to the row only in the UnInstalling and BackingUp states, and msg is
        ''' used only in the Failed state as the progress cell's failure text; the other states with
        ''' a progress reset write -1 instead.
        ''' </summary>
        Private Sub SetUnInstallStatus(ByVal status As UnInstallState, ByVal row As DataGridViewRow, Optional ByVal progress As Integer = -1, Optional ByVal msg As String = "")
            Dim statusBtn As tbDataGridViewButtonCell = row.Cells.Item(UNINSTALLSTATUSINDEX)
            Dim uninstallBtn As tbDataGridViewButtonCell = row.Cells.Item(UNINSTALLKEYINDEX)
            Select Case status
                Case UnInstallState.CopyFailed
                    statusBtn.Value = Language.GetString("uninstallStatus256")
                    statusBtn.tbIsShowAlayse = True
                    row.Cells.Item(PROGRESSINDEX).Value = -1
                    row.Cells.Item(PACKAGENAMEINDEX).Value = ""
                    uninstallBtn.Enabled = True
                    uninstallBtn.tbIsShowAlayse = True
                Case UnInstallState.Waiting
                    statusBtn.Value = Language.GetString("uninstallStatus1")
                    statusBtn.tbIsShowAlayse = True
                    row.Cells.Item(PROGRESSINDEX).Value = -1
                    ' This "1" marks the row as queued; HasUnInstallApp returns False while it is
                    ' present, and only CopyFailed clears it back to "".
                    row.Cells.Item(PACKAGENAMEINDEX).Value = "1"
                    uninstallBtn.Enabled = False
                    uninstallBtn.ReadOnly = True
                Case UnInstallState.Preparing
                    row.Cells.Item(PROGRESSINDEX).Value = -1
                    statusBtn.Value = Language.GetString("uninstallStatus2")
                    statusBtn.Enabled = False
                    statusBtn.tbIsShowAlayse = True
                    uninstallBtn.Enabled = False
                    uninstallBtn.ReadOnly = True
                Case UnInstallState.UnInstalling
                    row.Cells.Item(PROGRESSINDEX).Value = progress
                    statusBtn.Value = Language.GetString("uninstallStatus4")
                    statusBtn.tbIsShowAlayse = True
                    uninstallBtn.Enabled = False
                    uninstallBtn.tbIsShowAlayse = True
                Case UnInstallState.Analysing
                    row.Cells.Item(PROGRESSINDEX).Value = -1
                    statusBtn.Value = Language.GetString("uninstallStatus40")
                    statusBtn.tbIsShowAlayse = True
                    uninstallBtn.Enabled = False
                    uninstallBtn.ReadOnly = True
                Case UnInstallState.BackingUp
                    row.Cells.Item(PROGRESSINDEX).Value = progress
                    statusBtn.Value = Language.GetString("uninstallStatus16")
                    statusBtn.Enabled = True
                    statusBtn.tbIsShowAlayse = True
                    uninstallBtn.Enabled = False
                    uninstallBtn.tbIsShowAlayse = True
                Case UnInstallState.BackupFailed
                    Dim progressCell As tbDataGridViewProgressCell = row.Cells.Item(PROGRESSINDEX)
                    progressCell.tbInstallFailedText = Language.GetString("uninstallStatusFailed")
                    statusBtn.Value = Language.GetString("uninstallStatus64")
                    statusBtn.Enabled = True
                    statusBtn.tbIsShowAlayse = False
                    uninstallBtn.Enabled = True
                    uninstallBtn.ReadOnly = False
                Case UnInstallState.Succeeded
                    row.Cells.Item(PROGRESSINDEX).Value = -1
                    statusBtn.Value = Language.GetString("uninstallStatus128")
                    statusBtn.Enabled = True
                    statusBtn.ReadOnly = False
                    uninstallBtn.Enabled = True
                    uninstallBtn.ReadOnly = False
                Case UnInstallState.Failed
                    Dim progressCell As tbDataGridViewProgressCell = row.Cells.Item(PROGRESSINDEX)
                    progressCell.tbInstallFailedText = msg
                    statusBtn.Value = Language.GetString("uninstallStatus512")
                    statusBtn.Enabled = True
                    statusBtn.ReadOnly = False
                    uninstallBtn.Enabled = True
                    uninstallBtn.ReadOnly = False
                Case UnInstallState.NotInstalled
                    Dim progressCell As tbDataGridViewProgressCell = row.Cells.Item(PROGRESSINDEX)
                    progressCell.tbInstallFailedText = Language.GetString("uninstallStatusFailed")
                    statusBtn.Value = Language.GetString("uninstallStatus1024")
                    statusBtn.Enabled = True
                    statusBtn.tbIsShowAlayse = False
                    uninstallBtn.Enabled = True
                    uninstallBtn.tbIsShowAlayse = False
            End Select
            ' Pumps pending window messages so the changed cells repaint before the caller
            ' continues, since these updates arrive while device work is still running.
            Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Returns True only when the uninstall button is enabled and the row is not marked queued
        ''' with "1". Before that check, a queued row whose identifier and version have not been
        ''' recorded yet is recorded once and given the backing-up text; if that branch does not
        ''' apply and the row is the one for packageID, isfind is set.
        ''' </summary>
        Private Function HasUnInstallApp(ByVal row As DataGridViewRow) As Boolean
            Dim info As PackageInfo = row.Cells.Item(PACKAGENGINPUTINDEX).Tag
            If Me.m_queue.Contains(row) AndAlso (Not uninstallSuccessMap.ContainsKey(info.Identifier & info.Version)) Then
                uninstallSuccessMap.Add(info.Identifier & info.Version, "")
                row.Cells.Item(UNINSTALLSTATUSINDEX).Value = Language.GetString("uninstallStatus16")
            ElseIf packageID = info.Identifier Then
                isfind = True
            End If
            HasUnInstallApp = True
            Dim packageBtn As tbDataGridViewButtonCell = row.Cells.Item(UNINSTALLKEYINDEX)
            Dim objs As DataGridViewCell = row.Cells.Item(PACKAGENAMEINDEX)
            If Not packageBtn.Enabled OrElse objs.Value = "1" Then
                HasUnInstallApp = False
            End If
        End Function

        ''' <summary>
        ''' Builds a save name from the display name, or the identifier when that is empty, then
        ''' "_version" and " - iOSmin+" when present. For example, "Notes", "2.1", "9.0" with
        ''' boolShowMust False give "Notes_2.1 - iOS9.0+.ipa"; with True the localized "must" text
        ''' follows the plus sign.
        ''' </summary>
        Private Function GetApplicationInFoText(ByVal p As PackageInfo, ByVal boolShowMust As Boolean)
            Dim Str As String = p.BundleDisplayName
            If Str.Length = 0 Then
                Str = p.Identifier

            End If
            If p.Version.Length > 0 Then
                Str = Str & String.Format("_{0}", p.Version)

            End If
            If p.MinimumOSVersion.Length > 0 Then
                Str = Str & String.Format(" - iOS{0}+{1}", p.MinimumOSVersion, IIf(boolShowMust, Language.GetString("uninstallBundleNameMust"), ""))

            End If
            ' Illegal Windows file name characters are replaced only after ".ipa" is appended, so
            ' the whole name including the extension is cleaned.
            Str = Common.ReplaceWinIllegalName(Str & ".ipa")
            Return Str

        End Function

        ''' <summary>
        ''' Returns "" when the user cancels. The suggested name keeps the given name without its
        ''' extension and adds the chosen one, e.g. "Notes_2.1.ipa" with isPackage True becomes
        ''' "Notes_2.1.zip", and the filter becomes ".zip|*.zip".
        ''' </summary>
        Private Function GetSaveFilePath(ByVal fileName As String, ByVal isPackage As Boolean) As String
            Dim result As String = ""
            Dim typeFilter As String = ".ipa"
            Dim dialog As New SaveFileDialog()
            If isPackage Then
                typeFilter = ".zip"
            End If
            dialog.Filter = String.Format("{0}|*{0}", typeFilter)
            dialog.FileName = String.Format("{0}.{1}", System.IO.Path.GetFileNameWithoutExtension(Common.ReplaceWinIllegalName(fileName)), typeFilter.Replace(".", ""))
            If (dialog.ShowDialog() = DialogResult.OK) Then
                result = Common.ReplaceWinIllegalPath(dialog.FileName)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Returns "" when the dialog is cancelled, so callers must treat an empty result as no
        ''' choice.
        ''' </summary>
        Private Function GetFolderPath() As String
            Dim path As String = ""
            Dim oDialog As New FolderBrowserDialog()
            oDialog.Description = Language.GetString("SelectFolder")
            oDialog.ShowNewFolderButton = True
            If (oDialog.ShowDialog() = DialogResult.OK) Then
                path = oDialog.SelectedPath
            End If
            Return path
        End Function

#Region "response event"

        ''' <summary>
        ''' Only the uninstalling and failed statuses change the row; any other status, or no row
        ''' matching packageID, leaves the grid untouched.
        ''' </summary>
        Private Sub SetUnInstallAppStatus(ByVal e As Welmero.Device.TalkingStatusEventArgs)
            Dim row As tbDataGridViewRow = Me.GetDataGridViewRowByIdentifier(Me.packageID)
            If row Is Nothing Then
                Return
            End If
            Dim kAppStatus As kApplicationStatus = e.ApplicationStatus
            If kAppStatus = kApplicationStatus.kApplicationStatusUnInstalling Then
                SetUnInstallStatus(UnInstallState.UnInstalling, row, e.Progress, "")
            ElseIf kAppStatus = kApplicationStatus.kApplicationStatusFailed Then
                ' The failure text is built as the localized failure label, a colon, the device
                ' error message and then the localized alert hint, all joined without spaces.
                SetUnInstallStatus(UnInstallState.Failed, row, -1, String.Format("{0}:{1}{2}", Language.GetString("uninstallStatusFailed"), e.ErrMsg, Language.GetString("uninstallStatusFailedShowAlert")))
            End If
        End Sub

        Private Sub SetCopyAppStatus(ByVal e As Welmero.Device.DataTransferEventArgs)
            Dim row As tbDataGridViewRow = GetDataGridViewRowByIdentifier(Me.packageID)
            If row Is Nothing Then
                Return
            End If
            ' Cancelling here stops the transfer at the device side; the row is still updated
            ' below and then moved to BackupCompleted because e.Cancel is now True.
            If isfind Then
                e.Cancel = True
            End If
            ' Progress is a percentage of bytes copied, e.g. index 5,000,000 of FileSize
            ' 20,000,000 gives 25. A zero FileSize is shown as 100.
            SetUnInstallStatus(UnInstallState.BackingUp, row, If(e.FileSize > 0, CInt(((e.index * 100) / e.FileSize)), 100), "")
            If e.Finished OrElse e.Cancel Then
                SetUnInstallStatus(UnInstallState.BackupCompleted, row, -1, "")
            End If
        End Sub

#End Region


#Region "private method"


        ''' <summary>
        ''' Linear scan that compares identifiers after lowercasing and trimming both sides, so "
        ''' Com.App " matches "com.app"; returns the first matching row, or Nothing when none
        ''' matches.
        ''' </summary>
        Private Function GetDataGridViewRowByIdentifier(ByVal p As String) As tbDataGridViewRow
            Dim row As tbDataGridViewRow = Nothing
            For rOWIndex As Integer = 0 To tbDataGridView_TimeArea.Rows.Count - 1
                If (p.ToLower().Trim() = CType(CType(tbDataGridView_TimeArea.Rows.Item(rOWIndex), DataGridViewRow).Cells.Item(PACKAGENGINPUTINDEX).Tag, FileSharingPackageInfo).Identifier.ToLower().Trim()) Then
                    row = CType(Me.tbDataGridView_TimeArea.Rows(rOWIndex), tbDataGridViewRow)
                    Exit For
                End If
            Next
            Return row

        End Function


#End Region

    End Class
End Namespace
