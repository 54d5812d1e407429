Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFile
    Inherits quameVik.frmFileBase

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

    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Spliter2 As System.Windows.Forms.Panel
    Friend WithEvents Spliter1 As System.Windows.Forms.Panel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents tvwLeft As Welmero.Components.tbTreeViewEx
    Friend WithEvents pnlRight As Welmero.Components.tbPanel
    Friend WithEvents pnlFilePath As Welmero.Components.tbPanel
    Friend WithEvents pnl_Container As Welmero.Components.tbPanel
    Friend WithEvents pnlControl As Welmero.Components.tbPanel
    Friend WithEvents txtSearchFile As Welmero.Components.tbSearch
    Friend WithEvents btnGoUp As Welmero.Components.tbButton
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents btnExport As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnUpload As Welmero.Components.tbButton
    Friend WithEvents btnNewFolder As Welmero.Components.tbButton
    Friend WithEvents imlSmall As System.Windows.Forms.ImageList
    Friend WithEvents imlLarge As System.Windows.Forms.ImageList
    Friend WithEvents tsmiCopyPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiUploadToPhone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUploadDirectory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDownLoadToPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSnapshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAddToMyFavorite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiShareToWeiBo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiNewFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopyFromPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUploadFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUploadFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSearchFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSearchFolderTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSearchApp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imlDocumentSmall As System.Windows.Forms.ImageList
    Friend WithEvents btnUseOtherApp As Welmero.Components.tbButton
    Friend WithEvents bgwGetiTunesSharingAppList As System.ComponentModel.BackgroundWorker
    Friend WithEvents timerSelectDocumentNode As System.Windows.Forms.Timer
    Friend WithEvents pnlShowProgress As Welmero.Components.tbPanel
    Friend WithEvents btnAbrot As Welmero.Components.tbButton
    Friend WithEvents lblCurrentFile As Welmero.Components.tbLabel
    Friend WithEvents btnViewList As Welmero.Components.tbRadioButton
    Friend WithEvents btnViewLargeIcon As Welmero.Components.tbRadioButton
    Friend WithEvents txtFilePath As Welmero.Components.tbTextBoxPath
    Friend WithEvents lblBottomMessage As Welmero.Components.tbLabel
    Friend WithEvents pnltbTuiBackground As System.Windows.Forms.Panel
    Friend WithEvents pnlDocument As Welmero.Components.tbPanel
    Friend WithEvents btnReCheck As Welmero.Components.tbButton
    Friend WithEvents lblDownloadApp As System.Windows.Forms.Label
    Friend WithEvents lblNoInstallAppDescription As System.Windows.Forms.Label
    Friend WithEvents picDocumentAppIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnDownloadApp As Welmero.Components.tbButton
    Friend WithEvents pnlLoadAfcFailure As Welmero.Components.tbPanel
    Friend WithEvents btnReloadDocFileSharing As Welmero.Components.tbButton
    Friend WithEvents lblLoadAfcFailure As System.Windows.Forms.Label
    Friend WithEvents pnlDeviceVersionIsTooLow As Welmero.Components.tbPanel
    Friend WithEvents picDeviceVersionIsTooLow As System.Windows.Forms.PictureBox
    Friend WithEvents lblDeviceVersionIsTooLow As System.Windows.Forms.Label
    Friend WithEvents pnltbTui As Welmero.Components.tbPanel
    Friend WithEvents btnGettbTui As Welmero.Components.tbButton
    Friend WithEvents btnChecktbTui As Welmero.Components.tbButton
    Friend WithEvents lblGettbTui As System.Windows.Forms.Label
    Friend WithEvents lbltbTuiDescription As System.Windows.Forms.Label
    Friend WithEvents lbltbTuiTitle As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lbltbTui As System.Windows.Forms.Label
    Friend WithEvents PictbTui As System.Windows.Forms.PictureBox
    Friend WithEvents pnlLoading As Welmero.Components.tbPanel
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lblLoadingDocumentSharing As System.Windows.Forms.Label
    Friend WithEvents pnlSelectApp As Welmero.Components.tbPanel
    Friend WithEvents pic_Review As System.Windows.Forms.PictureBox
    Friend WithEvents lblAppName As Welmero.Components.tbLabel
    Friend WithEvents lblAppDescription As Welmero.Components.tbLabel
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents munOperate As Welmero.Components.tbContextMenuStrip
    Friend WithEvents munUpload As Welmero.Components.tbContextMenuStrip
    Friend WithEvents munSearch As Welmero.Components.tbContextMenuStrip
    Friend WithEvents btnGoUpControl As Welmero.Components.tbButton
    Friend WithEvents tss6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pbarShowProgress As Welmero.Components.tbControlBar
    Friend WithEvents pnlNoApp As Welmero.Components.tbPanel
    Friend WithEvents picNoApp As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoApp As Welmero.Components.tbLabel
    Friend WithEvents lblNoAppInfo As Welmero.Components.tbLabel
    Friend WithEvents pnlTopLoading As Welmero.Components.tbPanel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoInstallDocumentApp As System.Windows.Forms.Label
    Friend WithEvents lblFileSharingNotify As Welmero.Components.tbLabel
    Friend WithEvents pnlFileEmpty As System.Windows.Forms.Panel
    Friend WithEvents lblFileEmpty As Welmero.Components.tbLabel
    Friend WithEvents picFileEmpty As System.Windows.Forms.PictureBox

    Private mDictNodeThreads As System.Collections.Generic.Dictionary(Of TreeNodeType, System.Threading.Thread)
    Private mDictKeyThreads As System.Collections.Generic.Dictionary(Of String, System.Threading.Thread)
    Private mThreadLoad As System.Threading.Thread
    Private mListViewFirst As Welmero.Components.tbListView
    Private mListViewSecond As Welmero.Components.tbListView
    Private mViewFirst As System.Windows.Forms.View
    Private mViewSecond As System.Windows.Forms.View
    Private mImageList1 As System.Windows.Forms.ImageList
    Private mImageList2 As System.Windows.Forms.ImageList
    Private mImageList3 As System.Windows.Forms.ImageList
    Private mImageList4 As System.Windows.Forms.ImageList
    Private mImageList5 As System.Windows.Forms.ImageList
    Private mFlag1 As Boolean
    Private mFlag2 As Boolean
    Private mText1 As String
    Private mText2 As String
    Private mState As FileShareHelper.State
    Private mText3 As String
    Private mFlag3 As Boolean
    Private mCurrentListView As Welmero.Components.tbListView
    Private mFlag4 As Boolean
    Private mFlag5 As Boolean
    Private mText4 As String
    Private mText5 As String
    Private mDictFileSharingPackages As System.Collections.Generic.Dictionary(Of String, Welmero.CoreFoundation.FileSharingPackageInfo)
    Private mText6 As String
    Private mFlag6 As Boolean
    Private mDictFileSharingTypeNames As System.Collections.Generic.Dictionary(Of Welmero.CoreFoundation.FileSharingType, String)
    Private mFileSharingType As Welmero.CoreFoundation.FileSharingType
    Private mHandle As IntPtr
    Private mText7 As String
    Private mText8 As String
    Private mFlag7 As Boolean
    Private mText9 As String
    Private mText10 As String
    Private mText11 As String
    Private mText12 As String
    Private mText13 As String
    Private mText14 As String
    Private mText15 As String
    Private mMusicDB As Welmero.CoreFoundation.MusicDB
    Private mHouseArrestType As Welmero.Device.HouseArrestType
    Private mListPaths As System.Collections.Generic.List(Of String)
    Private mOwnerForm As System.Windows.Forms.Form
    Private mCoreUpdateHelper As CoreUpdateHelper
    Private mDownload As Welmero.CoreFoundation.MultiThreadDownload
    Private mInstallHelper As Welmero.AppUnion.iPhoneInstallHelper
    Private mText16 As String
    Private mPackageReader As ApplePackageReader
    Private mFlag8 As Boolean
    Private mText17 As String
    Private mToolTip As System.Windows.Forms.ToolTip
    Private mThreadSecond As System.Threading.Thread
    Private mCurrentPackage As Welmero.CoreFoundation.FileSharingPackageInfo
    Private mThreadThird As System.Threading.Thread
    Private mPoint As System.Drawing.Point
    Private mFlag9 As Boolean
    Private mNumber As Integer
End Class
End Namespace
