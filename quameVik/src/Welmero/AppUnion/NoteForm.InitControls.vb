' Partial NoteForm sets up the note editor. InitControls runs the base setup, formats the rich
' text box, pins the left panel, creates the note object for mDevice and then loads notes.
' SetInterface fills button, menu and label text from Language, then places the help button next
' to the notification label.
Namespace Welmero.AppUnion
Partial Class NoteForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private WithEvents btnHide As Welmero.Components.tbButton

    Public Function GetLineCount(ByVal txtBox As System.Windows.Forms.RichTextBox) As Long
        ' Sends the Windows EM_GETLINECOUNT message to the box's handle and widens the reply to
        ' Long.
        Return CLng(Me.SendMessage(txtBox.Handle, EM_GETLINECOUNT, 0, 0))
    End Function

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.SetFunctionKey("")
        ' mIsLoading is set only while the line spacing and indent are applied, and cleared right
        ' after.
        Me.mIsLoading = True
        Me.rtbContent.SetLineSpace(12)
        Me.rtbContent.SelectionIndent = 10
        Me.mIsLoading = False
        Me.pnlLeft.Location = Point.Empty
        ' The left panel is fixed at 400 pixels wide and always matches pnlMain's current height.
        Me.pnlLeft.Size = New Size(400, Me.pnlMain.Height)
        ' mNote is created from mDevice before LoadNotes, which runs last.
        Me.mNote = New Welmero.Device.iPhoneNote(Me.mDevice)
        Me.SetDeviceKey(CStr(Me.mDevice.Identifier))
        Me.LoadNotes()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnAdd.Text = Me.Language.GetString("")
        Me.btnDelete.Text = Me.Language.GetString("")
        Me.btnImport.Text = Me.Language.GetString("")
        Me.btnExport.Text = Me.Language.GetString("")
        Me.btnReload.Text = Me.Language.GetString("")
        Me.lblLoading.Text = Me.Language.GetString("")
        Me.lblCurrentFile.Text = Me.Language.GetString("")
        Me.btnCancel.Text = Me.Language.GetString("")
        Me.btnSave.Text = Me.Language.GetString("")
        Me.tsmiAdd.Text = Me.Language.GetString("")
        Me.tsmiDelete.Text = Me.Language.GetString("")
        Me.tsmiImport.Text = Me.Language.GetString("")
        Me.tsmiExport.Text = Me.Language.GetString("")
        Me.tsmiSelectAll.Text = Me.Language.GetString("")
        Me.tsmiCopy.Text = Me.Language.GetString("")
        Me.tsmiReload.Text = Me.Language.GetString("")
        Me.txtSearch.SearchTipText = Me.Language.GetString("")
        Me.lblTitle.Text = Me.Language.GetString("")
        Me.btnHide.Text = Me.Language.GetString("")
        Me.lbliCloudNotify.Text = Me.Language.GetString("")
        Me.tsmiExportAll.Text = Me.Language.GetString("")
        ' Runs after lbliCloudNotify gets its text, so Right reflects the label's new width. The
        ' help button sits 5 pixels to its right and keeps its own Top.
        Me.btnHowToUseNote.Location = New Point(Me.lbliCloudNotify.Right + 5, Me.btnHowToUseNote.Top)
    End Sub
End Class
End Namespace
