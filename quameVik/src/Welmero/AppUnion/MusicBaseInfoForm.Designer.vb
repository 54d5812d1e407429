Option Strict Off

Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MusicBaseInfoForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not Me.components Is Nothing Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnIntroduce As Welmero.Components.tbRadioButton
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlIntroduce As System.Windows.Forms.Panel
    Friend WithEvents txtAlbum As Welmero.Components.tbTextBox
    Friend WithEvents txtGenre As Welmero.Components.tbTextBox
    Friend WithEvents txtAitist As Welmero.Components.tbTextBox
    Friend WithEvents txtTitle As Welmero.Components.tbTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtLyric As Welmero.Components.tbTextBox
    Friend WithEvents pnlLyric As System.Windows.Forms.Panel
    Friend WithEvents btnAlbumSearch As Welmero.Components.tbButton
    Friend WithEvents btnAlbumSelect As Welmero.Components.tbButton
    Friend WithEvents btnLyricImport As Welmero.Components.tbButton
    Friend WithEvents btnBaseInfoRestore As Welmero.Components.tbButton
    Friend WithEvents btnBaseInfoSave As Welmero.Components.tbButton
    Friend WithEvents pbAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents btnDetail As Welmero.Components.tbButton
    Friend WithEvents btnLyric As Welmero.Components.tbRadioButton
    Friend WithEvents btnLyricSave As Welmero.Components.tbButton
    Friend WithEvents btnImportFromLyric As Welmero.Components.tbButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtLocation As Welmero.Components.tbTextBox
    Friend WithEvents txtYear As Welmero.Components.tbTextBox
    Friend WithEvents txtTrackNumber As Welmero.Components.tbTextBox
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblTrackNumber As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label

    Private _App As Welmero.Components.IApplication

    Private _IsClearImage As Boolean

    Private _Music As Welmero.CoreFoundation.MusicInfo

    Private _SinaWeiBo As PluginSinaWeiBo

    Private _BaseInfoImage As System.Drawing.Image

    ''' <summary>
    ''' 编辑本地音乐保存按钮点击事件
    ''' </summary>
    ''' <remarks></remarks>
    Public Event MuiscSave As MuiscSaveHandler

    Public Event ContentChanged As System.EventHandler

End Class
End Namespace
