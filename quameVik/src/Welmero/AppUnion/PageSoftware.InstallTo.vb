' When the install-to button is clicked, takes the first selected task row, reads its download
' info from the row's Tag, and passes package info built from the downloaded file to the web-site
' plugin for display, or tells the user the file is missing.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion

Partial Public Class PageSoftware

    ''' <summary>
    ''' Read in the click handler without a null check, so it is expected to be assigned before that
    ''' handler runs.
    ''' </summary>
    Dim MyApplication As IApplication


    Private Sub btnInstallTo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Web As IPluginWebSite
        Dim Info As MultiThreadDownloadItemInfo
        Dim fileInfo As PackageInfo
        Dim fileName As String
        Dim Row As DataGridViewRow

        If dgvTask.SelectedRows Is Nothing Then
            Exit Sub
        Else
            If dgvTask.SelectedRows.Count = 0 Then Exit Sub
        End If
        Web = Nothing : Info = Nothing : Row = Nothing

        Row = dgvTask.SelectedRows(0)

        ' The plugin is looked up by its interface GUID and may be Nothing, which the next check
        ' handles.
        Web = MyApplication.Plugins(GetType(IPluginWebSite).GUID)

        If Not IsNothing(Web) And Not IsNothing(Row.Tag) Then
            ' Tag is accessed late-bound, so any object exposing ItemInfo works here.
            Info = CType(Row.Tag.ItemInfo, MultiThreadDownloadItemInfo)
        Else
            Exit Sub
        End If

        If Not IsNothing(Info) Then

            ' Only the file name, not the full path, is shown in the message.
            If Not File.Exists(Info.FilePath) Then
                fileName = Path.GetFileName(Info.FilePath)
                MessageBox.Show(String.Format(Language.GetString(LNG_UNKNOWN_PACKAGE_FILE), fileName), Language.GetString(LNG_NOTIFICATION), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            fileInfo = PackageInfo.Create(Info.FilePath)

            ' Create may return Nothing, in which case nothing is shown.
            If Not IsNothing(fileInfo) Then
                Web.ShowAppInfo(fileInfo)
            End If
        End If
    End Sub

End Class
End Namespace
