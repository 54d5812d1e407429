Namespace Welmero.AppUnion
Partial Class NoteForm
    Inherits Components.tbBaseGuiForm

    Friend WithEvents pnlLeft As Components.tbPanel
    Friend WithEvents Spliter2 As Components.tbPanel
    Friend WithEvents Spliter1 As Components.tbPanel
    Friend WithEvents pnlBaseBottom As Components.tbPanel
    Friend WithEvents btnCancel As Components.tbButton
    Friend WithEvents btnSave As Components.tbButton
    Friend WithEvents pnlProgress As Components.tbPanel
    Friend WithEvents lblCurrentFile As Components.tbLabel
    Friend WithEvents pgbProgress As Components.tbProgressBar
    Friend WithEvents pnlMain As Components.tbPanel
    Friend WithEvents pnlContent As Components.tbPanel
    Friend WithEvents lblTitle As Components.tbLabel
    Friend WithEvents lblDateCreated As Components.tbLabel
    Friend WithEvents lblDateModified As Components.tbLabel
    Friend WithEvents rtbContent As System.Windows.Forms.RichTextBox
    Friend WithEvents btnHowToUseNote As Components.tbButton
End Class
End Namespace
