Namespace Welmero.AppUnion
Partial Class NoteForm
    Inherits Components.tbBaseGuiForm

    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents Spliter2 As System.Windows.Forms.Panel
    Friend WithEvents Spliter1 As System.Windows.Forms.Panel
    Friend WithEvents pnlBaseBottom As Components.tbPanel
    Friend WithEvents btnCancel As Components.tbButton
    Friend WithEvents btnSave As Components.tbButton
    Friend WithEvents pnlProgress As Components.tbPanel
    Friend WithEvents lblCurrentFile As Components.tbLabel
    Friend WithEvents pgbProgress As Components.tbProgressBar
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As Components.tbLabel
    Friend WithEvents lblDateCreated As Components.tbLabel
    Friend WithEvents lblDateModified As Components.tbLabel
    Friend WithEvents rtbContent As Welmero.Components.tbRichTextBox
    Friend WithEvents btnHowToUseNote As Components.tbButton
End Class
End Namespace
