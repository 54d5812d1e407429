Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocalApp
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

    Friend WithEvents tpnlContent As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnAddApp As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnInstall As Welmero.Components.tbButton
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents menuAdd As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiAddFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itunesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFilter As Welmero.Components.tbButton
    Friend WithEvents bgwAddFiles As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwDeleteFiles As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlFilter As Welmero.Components.tbPanel
    Friend WithEvents btnKind As Welmero.Components.tbButton
    Friend WithEvents btnCracked As Welmero.Components.tbButton
    Friend WithEvents btnAccount As Welmero.Components.tbButton
    Friend WithEvents btnCategory As Welmero.Components.tbButton
    Friend WithEvents btnTimeSort As Welmero.Components.tbButton
    Friend WithEvents bgwSearch As System.ComponentModel.BackgroundWorker
    Friend WithEvents menuDeviceType As Welmero.Components.tbContextMenuStrip
    Friend WithEvents menuAppleId As Welmero.Components.tbContextMenuStrip
    Friend WithEvents menuCategory As Welmero.Components.tbContextMenuStrip
    Friend WithEvents menuCrackInfo As Welmero.Components.tbContextMenuStrip
    Friend WithEvents menuLocalApp As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmInstall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowInFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddToFavourite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemoveFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlNoApp As Welmero.Components.tbPanel
    Friend WithEvents btnSplit As Welmero.Components.tbButton
    Friend WithEvents lblDescription As Welmero.Components.tbLabel
    Friend WithEvents lblTitle As Welmero.Components.tbLabel
    Friend WithEvents lblImportsiTunes As System.Windows.Forms.Label
    Friend WithEvents pbImportFolder As System.Windows.Forms.PictureBox
    Friend WithEvents pbImportiTunes As System.Windows.Forms.PictureBox
    Friend WithEvents lblImportFolder As System.Windows.Forms.Label
    Friend WithEvents btnImportiTunes As Welmero.Components.tbButton
    Friend WithEvents btnImportFile As Welmero.Components.tbButton
    Friend WithEvents btnImportFolder As Welmero.Components.tbButton
    Friend WithEvents lblImportFile As System.Windows.Forms.Label
    Friend WithEvents pbImportFiles As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnViewLargeIcon As Welmero.Components.tbRadioButton
    Friend WithEvents btnViewList As Welmero.Components.tbRadioButton
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents tipDgvCell As System.Windows.Forms.ToolTip
    Friend WithEvents chkNotInstall As Welmero.Components.tbCheckBox
    Friend WithEvents btnMore As Welmero.Components.tbButton
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
    Friend WithEvents bgwGetDeviceApp As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlState As Welmero.Components.tbPanel
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents btnRepair As Welmero.Components.tbButton
    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
    Friend WithEvents btnNeverRemind As Welmero.Components.tbButton
    Friend WithEvents pnlWebBrowserTools As Welmero.Components.tbPanel
    Friend WithEvents pnlLocalWebBrowserTools As Welmero.Components.tbPanel

    Private Const mReinstallKey As String = "reinstall"
    Private Const mInstallingKey As String = "installing"
    Private mFrmApp As frmApp
    Private mDgvApp As tbDataGridViewEx
    ''' <summary>
    ''' Keyed by package path; each value is {PackageInfo, grid row}.
    ''' </summary>
    Private mDictPackageRows As New System.Collections.Generic.Dictionary(Of String, Object())
    Private mIsLoaded As Boolean
    Private mInstallHelper As iPhoneInstallHelper
    Private mPackageReader As ApplePackageReader
    Private mSortDirection As System.ComponentModel.ListSortDirection
    Private mSortColumnIndex As Integer
    Private mIsSearching As Boolean
    Private mTimerRefresh As System.Timers.Timer
    Private mThreadLoad As System.Threading.Thread
    Private mAuthorizeHelper As Welmero.Device.AuthorizeHelper
    Private mIsDeviceReady As Boolean
    Private mListInstalling As System.Collections.Generic.List(Of String)
    Private mDictIdentifiers As System.Collections.Generic.Dictionary(Of String, String)
End Class
End Namespace
