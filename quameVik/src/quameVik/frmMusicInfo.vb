' Designer half of a form derived from tbBaseGuiForm: it disposes the designer's component
' container before the base form, and declares the state the form's other code shares, such as
' navigation and save delegates, an application reference, the music record, its album image and a
' changed flag.
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMusicInfo
    Inherits Welmero.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on explicit disposal; finalization (disposing False) or a
        ' Nothing container skips it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs last, whether or not a container existed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Previous and next share one delegate type, so both navigation handlers take the same
    ''' signature.
    ''' </summary>
    Private m_PrevHandler As MusicInfoPrevOrNextHandler
    Private m_NextHandler As MusicInfoPrevOrNextHandler
    Private m_App As IApplication
    Private m_HasChagned As Boolean
    Private m_MusicInfo As MusicInfo
    Private m_AlbumImage As Image
    Private m_X As Integer
    Private m_Y As Integer
    Private m_Move As Boolean
    Private m_DoSave As MuiscSaveHandler
    Private m_BgColorChangedHandler As EventHandler

End Class
End Namespace
