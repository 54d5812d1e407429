' Designer half of a form built on frmDeviceBase, holding its component container, its disposal
' logic and private MediaMaster, MusicDB, Thread and SharePodLib.IPod fields.
#Region "Imports"
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Threading
#End Region

Namespace quameVik
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVideoConvert
    Inherits frmDeviceBase

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then

            ' The container may be Nothing, so it is disposed only when set and only on explicit
            ' disposal, while the base class's Dispose runs in every case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

#Region "Fields"
    Private mm As MediaMaster
    Private db As MusicDB
    Private thrImport As Thread
    Private iPod As SharePodLib.IPod
#End Region
End Class
End Namespace
