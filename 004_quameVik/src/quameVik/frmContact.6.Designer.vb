Namespace quameVik
Partial Class frmContact
    Inherits quameVik.frmDeviceBase


    Friend WithEvents tvContact As quameVik.Components.tbTreeView
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents picContact As quameVik.Components.tbPictureBox
    Friend WithEvents pnlBottom As quameVik.Components.tbPanel
End Class
End Namespace
