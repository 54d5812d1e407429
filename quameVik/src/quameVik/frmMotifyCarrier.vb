' Partial form class derived from frmDeviceBase that holds two background workers, several strings
' and a font, and releases its component container on disposal.
Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMotifyCarrier
    Inherits frmDeviceBase

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without initial values, so these fields are Nothing until assigned.
    ''' </summary>
    Dim bgwCarrierFSO As System.ComponentModel.BackgroundWorker
    Dim bgwCarrierTS As System.ComponentModel.BackgroundWorker
    Dim CarrierStringTS As String
    Dim VersionPathTS As String
    Dim VersionPath As String
    Dim CarrierStringFso As String
    Dim CarrierFont As System.Drawing.Font

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only when disposing is True; the base call runs either way.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
