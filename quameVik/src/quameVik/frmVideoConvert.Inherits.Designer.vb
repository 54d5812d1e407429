Namespace quameVik
Partial Class frmVideoConvert
    Inherits quameVik.frmDeviceBase

#Region "导入视频"
#End Region
End Class
End Namespace
