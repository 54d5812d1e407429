Namespace quameVik
Partial Class frmMotifyCarrier
    Inherits quameVik.frmDeviceBase

    Public WithEvents btnOK As Welmero.Components.tbButton
    Public WithEvents btnNextStep As Welmero.Components.tbButton

End Class
End Namespace
