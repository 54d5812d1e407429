Namespace quameVik
Partial Class frmNote
    Inherits quameVik.frmDeviceBase

    Friend WithEvents chkSelectAll As quameVik.Components.tbCheckBox
    Friend WithEvents btnCancel As quameVik.Components.tbButton
End Class
End Namespace
