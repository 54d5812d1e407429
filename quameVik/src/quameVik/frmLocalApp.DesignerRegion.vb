Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports quameVik.Android
Imports PackageIO

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits frmDeviceBase

#Region " Windows 窗体设计器生成的代码 "

#End Region


End Class
End Namespace
