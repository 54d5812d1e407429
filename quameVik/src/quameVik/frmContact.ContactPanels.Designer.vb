Namespace quameVik
Partial Class frmContact
    Inherits quameVik.frmDeviceBase


    Friend WithEvents tvContact As Welmero.Components.tbTreeView
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents picContact As Welmero.Components.tbPictureBox
    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
End Class
End Namespace
