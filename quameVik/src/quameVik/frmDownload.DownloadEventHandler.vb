' Adds to the partial frmDownload class a private delegate type for methods that take one
' MultiThreadDownloadItem and return nothing.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.Drawing.Drawing2D
Imports PkgInstaller

Namespace quameVik
Partial Public Class frmDownload

    Private Delegate Sub DownloadEventHandler(ByVal one As MultiThreadDownloadItem)

End Class
End Namespace
