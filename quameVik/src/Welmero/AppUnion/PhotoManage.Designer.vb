Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PhotoManage
    Inherits Welmero.Components.tbBaseGuiForm

    'Windows Form 设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows Form 设计器所必需的
    '可以使用 Windows Form 设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents lblTotalCount As Welmero.Components.tbLabel
    Friend WithEvents pic_Review As System.Windows.Forms.PictureBox
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDownLoadToPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlShowProgress As Welmero.Components.tbPanel
    Friend WithEvents pbarShowProgress As Welmero.Components.tbProgressBar
    Friend WithEvents lblCurrentFile As Welmero.Components.tbLabel
    Friend WithEvents lblTransSize As Welmero.Components.tbLabel
    Friend WithEvents tsmiSelectInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnShowPic As Welmero.Components.tbButton
    Friend WithEvents tssl2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssl3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ttss4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSelectNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssl5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiShareToWeiBo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnShareToWeiBo As Welmero.Components.tbButton
    Friend WithEvents pnl_Container As Welmero.Components.tbPanel
    Friend WithEvents tsmiUploadToPhone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSelectNone As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents btnUpload As Welmero.Components.tbButton
    Friend WithEvents btnDownload As Welmero.Components.tbButton
    Friend WithEvents btnSelectAll As Welmero.Components.tbButton
    Friend WithEvents tlsTop As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSwitchView As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSelectInfo As Welmero.Components.tbLabel
    Friend WithEvents btnNewCategory As Welmero.Components.tbButton
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Spliter2 As System.Windows.Forms.Panel
    Friend WithEvents Spliter1 As System.Windows.Forms.Panel
    Friend WithEvents tvwDevice As Welmero.Components.tbTreeView
    Friend WithEvents btnAdd As Welmero.Components.tbButton
    Friend WithEvents tsmiAddToPhotoLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemoveFromPhotoLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiUploadFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUploadFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUploadDirectory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Private mApplication As Welmero.Components.IApplication
    Private mDevice As Welmero.Device.iPhoneDevice
    Private mDataObject As System.Windows.Forms.DataObject
    Private mMessageForm As MessageForm
    Private mCurrentSelect As ButtonSelect
    Private mIsLoaded As Boolean
    Private mDictLoadThreads As System.Collections.Generic.Dictionary(Of ButtonSelect, System.Threading.Thread)
    Private mIsClosing As Boolean
    Private mLoaded1 As Boolean
    Private mListView1 As Welmero.Components.tbListView
    Private mLargeImageList1 As System.Windows.Forms.ImageList
    Private mSmallImageList1 As System.Windows.Forms.ImageList
    Private mLoaded2 As Boolean
    Private mListView2 As Welmero.Components.tbListView
    Private mLargeImageList2 As System.Windows.Forms.ImageList
    Private mSmallImageList2 As System.Windows.Forms.ImageList
    Private mLoaded3 As Boolean
    Private mListView3 As Welmero.Components.tbListView
    Private mLargeImageList3 As System.Windows.Forms.ImageList
    Private mSmallImageList3 As System.Windows.Forms.ImageList
    Private mLoaded4 As Boolean
    Private mListView4 As Welmero.Components.tbListView
    Private mLargeImageList4 As System.Windows.Forms.ImageList
    Private mSmallImageList4 As System.Windows.Forms.ImageList
    Private mCurrentView As System.Windows.Forms.View
    Private mPhotoDB As SharePodLib.Parsers.Artwork.PhotoDB
    Private mSqlitePhotoDB As SharePodLib.Parsers.Artwork.ISqlitePhotoDB
    Private mDictNames As System.Collections.Generic.Dictionary(Of String, String)
    Private mTempFolder As String
    Private mCurrentPath As String
    Private mTotalCount As Integer
    Private mSelectedCount As Integer
    Private mText1 As String
    Private mText2 As String
    Friend mFileList As System.Collections.Generic.List(Of String)
    Private mIsUploading As Boolean
    Private mIsDownloading As Boolean
    Private mTotalSize As Long
    Private mTransferredSize As Long
    Private mText3 As String
    Private mText4 As String
    Private mWeiBo As PluginSinaWeiBo
    Private mDefaultImage As System.Drawing.Image
    Private mDeviceNode As Welmero.Components.tbTreeNode
    Private mSelectedNode As Welmero.Components.tbTreeNode
    Private mCounter As Integer
    Private mPathList1 As System.Collections.Generic.List(Of String)
    Private mDownloadManager As PluginDownloadManager
    Private mPathList2 As System.Collections.Generic.List(Of String)
    Private mIsBusy As Boolean
    Private mWorker As System.ComponentModel.BackgroundWorker
    Private mMouseDownPoint As System.Drawing.Point
    Private mIsDragging As Boolean
    Private mIndex As Integer
    Private mPathList3 As System.Collections.Generic.List(Of String)
    Private mLastTime As System.DateTime
End Class
End Namespace
