Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWallpaperLocal
    Inherits quameVik.frmDeviceBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnImportTo As Welmero.Components.tbButton
    Friend WithEvents pnl_Container As System.Windows.Forms.Panel
    Friend WithEvents menuWallpaper As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiLook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssLook As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssOpenExplorer As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssDelete As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlDownloadWallpaper As System.Windows.Forms.Panel
    Friend WithEvents lblGetWallpaper As System.Windows.Forms.Label
    Friend WithEvents lblWallpaper As System.Windows.Forms.Label
    Friend WithEvents btnGotoSite As Welmero.Components.tbButton
    Friend WithEvents picImportRingtone As System.Windows.Forms.PictureBox
    Friend WithEvents TbButton1 As Welmero.Components.tbButton
    Friend WithEvents lblWallpaperDescription As Welmero.Components.tbLabel
    Friend WithEvents lblWallpaperTitle As Welmero.Components.tbLabel
    Friend WithEvents btnSelectAll As Welmero.Components.tbButton
    Private tssSeparator As ToolStripSeparator

    Private mDefaultImage As System.Drawing.Image
    Private mSelectedImage As System.Drawing.Image
    Private mBrush As System.Drawing.SolidBrush
    Private mPen As System.Drawing.Pen
    Private mIsFirstLoad As Boolean
    Private mIsBusy As Boolean
    Private mCurrentType As WallpaperLoaclType
    Private mDictWallpaperObjects As System.Collections.Generic.Dictionary(Of WallpaperLoaclType, frmWallpaperLocal.WallpaperLoaclObject)
    Private mFrmPhoto As frmPhoto
End Class
End Namespace
