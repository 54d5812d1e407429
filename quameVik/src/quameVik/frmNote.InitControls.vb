' Builds the note-management form for a connected device: InitControls lays out the editor,
' creates an iPhoneNote from mDevice, shows or hides the iCloud notice from a per-device INI
' setting and loads the note list. SetInterface fills the captions with localized strings. mDevice
' must be set before InitControls runs, and a disconnect closes the form.
Imports System.Runtime.InteropServices
Imports Welmero.Device
Namespace quameVik
Partial Public Class frmNote
    Inherits quameVik.frmDeviceBase

    Private Const EM_GETLINECOUNT As Integer = &HBA

    ''' <summary>
    ''' True only while SetEditFont runs during setup, False while the iCloud notice and note list
    ''' are prepared, and True again once InitControls finishes.
    ''' </summary>
    Private m_bNoteManageMode As Boolean
    Private m_iCloudNote As iPhoneNote

    Public Function GetLineCount(ByVal txtBox As System.Windows.Forms.RichTextBox) As Long
        ' EM_GETLINECOUNT asks the edit control for its current number of lines.
        Return SendMessage(txtBox.Handle, EM_GETLINECOUNT, 0, 0)
    End Function

#Region "Init Control"
    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        If Me.NoteListView IsNot Nothing Then
            Me.rtbContent.Dock = DockStyle.Fill
        End If

        Me.Text = "LC_STRING_NOTE_MANAGE"
        Me.m_bNoteManageMode = True
        Me.SetEditFont(Me.rtbContent, 12)
        Me.rtbContent.SelectionIndent = 10
        Me.m_bNoteManageMode = False

        Me.m_iCloudNote = New iPhoneNote(Me.mDevice)
        Me.ShowiCloudNotify(IniSetting.GetShowiCloudNoteNotify(Me.mDevice.Identifier))
        Me.SetLoadLocal(True)
        Me.LoadNoteList()
        Me.m_bNoteManageMode = True
    End Sub
#End Region

#Region "Interface"
    Private Sub ShowiCloudNotify(Optional ByVal bShow As Boolean = False)
        ' Below the version threshold the notice panel is always hidden. Otherwise bShow only
        ' moves the panel and leaves its visibility as it was.
        If Me.mDevice.VersionNumber >= 500 Then
            If bShow Then
                ' The panel's bottom is aligned with tlpMain's bottom edge, e.g. with a bottom of
                ' 400 and a height of 40 the panel top becomes 360.
                Me.pnliCloudNotify.Location = New Point(Me.pnliCloudNotify.Left, Me.tlpMain.Bottom - Me.pnliCloudNotify.Height)
            End If
        Else
            Me.pnliCloudNotify.Visible = False
        End If

        ' A visible notice puts the list behind it, and a hidden one brings the list forward.
        If (Me.pnliCloudNotify.Visible) Then
            Me.NoteListView.SendToBack()
        Else
            Me.NoteListView.BringToFront()
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.Text = Language.GetString("LC_STRING_NOTE_LOCAL")
        Me.btnAdd.Text = Language.GetString("LC_STRING_NOTE_ADD")
        Me.btnImport.Text = Language.GetString("LC_STRING_NOTE_IMPORT")
        Me.btnExport.Text = Language.GetString("LC_STRING_NOTE_EXPORT")
        Me.btnDelete.Text = Language.GetString("LC_STRING_NOTE_DELETE_SELECTED")
        Me.btnRefresh.Text = Language.GetString("LC_STRING_NOTE_REFRESH")
        Me.btnManage.Text = Language.GetString("LC_STRING_NOTE_MANAGE")
        Me.tsmiAdd.Text = Language.GetString("LC_STRING_NOTE_NEW")
        Me.tsmiDelete.Text = Language.GetString("LC_STRING_NOTE_DELETE")
        Me.tsmiImport.Text = Language.GetString("LC_STRING_NOTE_IMPORT")
        Me.tsmiExport.Text = Language.GetString("LC_STRING_NOTE_EXPORT")
        Me.txtSearch.SearchTipText = Language.GetString("LC_STRING_SEARCHNOTES")
        ' The lower-cased product type is tested in this order. iPhone and iPad append the name to
        ' the string, iPod formats the name into it, and any other type leaves the caption
        ' unchanged.
        If Me.mDevice.ProductType.ToLower.Contains("iphone") Then
            Me.chkSelectAll.Text = Language.GetString("LC_STRING_SYNCIPHONE") & "iPhone"
        ElseIf Me.mDevice.ProductType.ToLower.Contains("ipod") Then
            Me.chkSelectAll.Text = String.Format(Language.GetString("LC_STRING_SYNCIPOD"), "iPod Touch")
        ElseIf Me.mDevice.ProductType.ToLower.Contains("ipad") Then
            Me.chkSelectAll.Text = Language.GetString("LC_STRING_SYNCIPAD") & "iPad"
        End If
        Me.btnCancel.Text = Language.GetString("LC_STRING_CANCEL")
        Me.lbliCloudNotify.Text = Language.GetString("LC_STRING_ICLOUD_NOTE_NOTIFY")
        Me.btnHide.Text = Language.GetString("LC_STRING_CLOSE")

    End Sub
#End Region

#Region "Device operations"

    Public Overrides Sub OnConnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnConnect(device)
    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)

        ' The base handling runs first, then the form closes itself.
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
