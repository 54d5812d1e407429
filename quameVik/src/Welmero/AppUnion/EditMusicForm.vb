' Designer part of a form class: it declares the form's buttons, main panel and image, flag and
' text fields, and handles disposal. Dispose releases the designer component container and then
' hands off to the base form.
Imports Welmero.Components
Imports Welmero.Components.Utilities
Imports System.Web.HttpUtility
Imports PkgInstaller
Imports SharePodLib.Parsers.PhotoDB
Imports SharePodLib.Parsers.ArtworkDB
Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib



Namespace Welmero.AppUnion
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EditMusicForm
    Inherits Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call; when disposing is False,
        ' only the base cleanup runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form's cleanup runs in both cases, after the container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnSave As Welmero.Components.tbButton
    Friend WithEvents pnlMain As Welmero.Components.tbPanel

    Dim plugin As PluginSinaWeiBo
    Dim new_album_art As System.Drawing.Image
    Dim albumart_found As Boolean
    Private old_album_art As System.Drawing.Image
    Private old_album As String
End Class
End Namespace
