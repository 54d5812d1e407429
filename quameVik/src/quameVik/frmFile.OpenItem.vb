Imports System.IO
Imports System.Runtime.CompilerServices
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>The file screen's opening of a file of the list (OpenSelectedItem, frmFile.OpenSelectedItem): what it calls.</summary>
Partial Public Class frmFile

    ''' <summary>A file of the list is opened (double click): OpenSelectedItem of the list shown.</summary>
    Private Sub OnFileItemOpen(ByVal lvw As ListView)
        If String.IsNullOrEmpty(mTempFolder) Then
            mTempFolder = Path.Combine(Folder.TempFolder, "FileOpen")
        End If
        Folder.CheckFolder(mTempFolder)
        OpenSelectedItem(lvw)
    End Sub

    Private Shared Function IsPlistFile(ByVal name As String) As Boolean
        Return Path.GetExtension(If(name, String.Empty)).Equals(".plist", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function IsImageFile(ByVal name As String) As Boolean
        Select Case Path.GetExtension(If(name, String.Empty)).ToLowerInvariant()
            Case ".jpg", ".jpeg", ".png", ".gif", ".bmp", ".tif", ".tiff"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>Opens a file without locking it for others (to see whether another program holds it).</summary>
    Private Shared Function OpenFileUnLock(ByVal file As String) As FileStream
        Return New FileStream(file, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
    End Function

    ''' <summary>The icons of a search result list (run on a worker thread): UpdateSearchThumbnail on the list's thread.</summary>
    Private Sub UpdateThumbnailSearch(ByVal objListView As Object)
        Dim lvw As ListView = TryCast(objListView, ListView)
        If lvw Is Nothing OrElse lvw.IsDisposed Then Return
        If lvw.InvokeRequired Then
            lvw.Invoke(New Action(Of ListView)(AddressOf UpdateSearchThumbnail), lvw)
        Else
            UpdateSearchThumbnail(lvw)
        End If
    End Sub

    ''' <summary>A favourite file: its folder is shown with the file selected.</summary>
    Private Sub OpenPath(ByVal filePath As String)
        ChangeFolderNode(Path.GetDirectoryName(filePath).Replace("\", "/"))
        Dim lvw As ListView = GetCurrentListView()
        If lvw IsNot Nothing AndAlso lvw.Items.ContainsKey(filePath) Then
            lvw.SelectedItems.Clear()
            lvw.Items(filePath).Selected = True
            lvw.Items(filePath).EnsureVisible()
            lvw.Focus()
        End If
    End Sub

    ''' <summary>A file found by a search: copied to the computer through the search's connection and opened there.</summary>
    Private Sub OpenSearchItem(ByVal filePath As String)
        OpenOnPC(filePath, If(mSearchAfcHandle = IntPtr.Zero, GetAfcHandle(), mSearchAfcHandle))
    End Sub

    ''' <summary>A file of the folder shown: copied to the computer and opened there.</summary>
    Private Sub OpenItem(ByVal filePath As String)
        OpenOnPC(filePath, GetAfcHandle())
    End Sub

    Private Sub OpenOnPC(ByVal filePath As String, ByVal afc As IntPtr)
        Dim fileOnPC As String = Path.Combine(mTempFolder, Common.ReplaceWinIllegalName(Path.GetFileName(filePath)))
        If IsFileInUse(fileOnPC) Then
            tbMessageBox.Show(Me, String.Format(Language.GetString("File_InfoFileInUse"), filePath), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If mDevice.DownFromPhone(afc, filePath, fileOnPC) Then
            Try
                Process.Start(fileOnPC)
            Catch ex As Exception
                ' No program opens this kind of file here: its folder is shown instead.
                Common.OpenExplorer(fileOnPC)
            End Try
        Else
            Dim failed As New List(Of String)(New String() {filePath})
            ShowErrorMsg(Language.GetString("File_InfoCopyToPcFail"), failed)
        End If
    End Sub

End Class

''' <summary>The plist editor as the file screen opens it.</summary>
Public Module frmPlistEditFileExtensions

    ''' <summary>Opens the phone's file in the editor (the file screen's call: program, file, phone, connection, text).</summary>
    <Extension()>
    Public Sub Show(ByVal form As frmPlistEdit, ByVal application As IApplication, ByVal pathOnPhone As String, ByVal device As iPhoneDevice, ByVal hAfc As IntPtr, ByVal text As String)
        form.InitEdit(pathOnPhone, device, hAfc)
    End Sub

End Module

End Namespace
