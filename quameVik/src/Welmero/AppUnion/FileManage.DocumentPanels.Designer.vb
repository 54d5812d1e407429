Namespace Welmero.AppUnion
Partial Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents btnSwitchView As Components.tbRadioButton
    Friend WithEvents pnlRight As Components.tbPanel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents btnDocumentManage As Components.tbRadioButton
    Friend WithEvents btnFolderManage As Components.tbRadioButton
    Friend WithEvents tvwLeftDocument As System.Windows.Forms.TreeView
    Private WithEvents btnUseOtherApp As Components.tbButton
    Friend WithEvents pnlDocument As Components.tbPanel
    Friend WithEvents lblNoInstallAppDescription As System.Windows.Forms.Label
    Private WithEvents btnReCheck As Components.tbButton
    Friend WithEvents lblNoInstallDocumentApp As System.Windows.Forms.Label
    Friend WithEvents picDocumentAppIcon As System.Windows.Forms.PictureBox
    Friend WithEvents plnSelectOtherApp As Components.tbPanel
    Friend WithEvents btnCloseAppPanel As Components.tbButton
    Friend WithEvents pnlTitle As Components.tbPanel
    Friend WithEvents imlDocumentSmall As System.Windows.Forms.ImageList
    Friend WithEvents pnlLoading As Components.tbPanel
    Friend WithEvents lblLoadingDocumentSharing As System.Windows.Forms.Label
    Friend WithEvents pnlDeviceVersionIsTooLow As Components.tbPanel
    Friend WithEvents lblDeviceVersionIsTooLow As System.Windows.Forms.Label
    Friend WithEvents timerSelectDocumentNode As System.Windows.Forms.Timer
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents picDeviceVersionIsTooLow As System.Windows.Forms.PictureBox
    Friend WithEvents bgwGetiTunesSharingAppList As System.ComponentModel.BackgroundWorker
    Friend WithEvents mListViewiAppList As Components.tbScrollBarListview
    Friend WithEvents TbPanel1 As Components.tbPanel
    Friend WithEvents pnlUserOtherAppBotton As System.Windows.Forms.Panel
    Private WithEvents btnGetDocumentApp As Components.tbButton
    Private WithEvents btnCancelSelect As Components.tbButton

End Class
End Namespace
