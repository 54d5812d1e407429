Namespace quameVik
Partial Class frmMotifyCarrier
    Inherits quameVik.frmDeviceBase

    Public WithEvents btnOK As quameVik.Components.tbButton
    Public WithEvents btnNextStep As quameVik.Components.tbButton

End Class
End Namespace
