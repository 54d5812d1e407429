Namespace quameVik
Partial Class frmLocalApp
    Inherits quameVik.frmDeviceBase

    Friend WithEvents pnlImport As System.Windows.Forms.Panel
End Class
End Namespace
