' Designer part of a form class: on dispose it frees the component container and then the base
' form, and it declares fields for an application service, a multithreaded downloader, a Boolean
' flag and two download delegates.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PageSoftware
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose with a container present; when
        ' disposing is False, managed components are left untouched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed in every case, after the container.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Private AppService As Welmero.Components.IApplication

    Private MultiDown As Welmero.CoreFoundation.MultiThreadDownload

    Private Downloading As Boolean

    Private DownloadAddCallback As DownloadAddHandler

    Private DownloadUpdateCallback As DownloadUpdateHandler

End Class
End Namespace
