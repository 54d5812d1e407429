Namespace quameVik
Partial Class frmNote
    Inherits quameVik.frmDeviceBase

    Friend WithEvents chkSelectAll As Welmero.Components.tbCheckBox
    Friend WithEvents btnCancel As Welmero.Components.tbButton
End Class
End Namespace
