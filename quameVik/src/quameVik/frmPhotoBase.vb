' Declares the designer-managed controls and protected state of a photo form built on frmFileBase,
' for derived forms to share: view mode, temp folder, device version, photo and thumbnail
' databases, a background loader and deletion flags. Dispose releases the component container,
' then hands off to the base class.
Imports System.Diagnostics.Process
Imports SharePodLib.Parsers.Artwork
Imports PkgInstaller
Imports System.ComponentModel
Imports Welmero.Components

Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhotoBase
    Inherits frmFileBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tsmiAddToPhotoLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemoveFromPhotoLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblFileCount As tbLabel
    Friend WithEvents lblLoading As Welmero.Components.tbLabel
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
    Friend WithEvents btnSelectAll As tbButton
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents pnlFileEmpty As System.Windows.Forms.Panel
    Friend WithEvents picFileEmpty As System.Windows.Forms.PictureBox
    Friend WithEvents lblFileEmpty As tbLabel

#Region " Windows Form Designer generated code "
    Protected mCurrentView As System.Windows.Forms.View '浏览模式
    ''' <summary>
    ''' Evaluated once when the instance is created, so later changes to the library's temp folder
    ''' are not picked up.
    ''' </summary>
    Protected mTempFolder As String = Welmero.CoreFoundation.Folder.TempFolder
    Protected mButtonSelect As ButtonSelect

    '记录设备的版本号
    Protected mCurDeviceVersion As Integer

    Protected mPhotoDB As PhotoDB '照片库自己的图片
    Protected mPhotoThumb As ISqlitePhotoDB '手机上的图片

    Protected mDownloadFileName As String 'iPhoto或照片库的作品下载同步时返回的文件名

    ''' <summary>
    ''' Declared without WithEvents, so its handlers must be wired with AddHandler.
    ''' </summary>
    Protected bgwLoadData As BackgroundWorker

    '图片删除判断
    Private mDeleteImageCount As String
    Public mblnImageDelete As Boolean '有图片删除
    Protected mIsHD As Boolean '是不是Iphone4的高清照片
    Protected mPhotoLibSelectNodeName As String
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from a finalizer, and only if
        ' the container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so frmFileBase cleanup always happens.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
