Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportMusic
    Inherits Welmero.Components.tbBaseGuiForm

    Public Event SaveNotShowGuidFormEventHandler As SaveNotShowGuidFormEventHandlerEventHandler

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn_close As Components.tbButton
    Friend WithEvents pnlBg As Components.tbPanel
    Friend WithEvents bgwSearch As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents btnAdd As Components.tbButton
    Friend WithEvents btnDel As Components.tbButton
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents imgLstIcon As System.Windows.Forms.ImageList
    Friend WithEvents btnCancel As Components.tbButton
    Friend WithEvents btnFinish As Components.tbButton
    Friend WithEvents pnlImport As System.Windows.Forms.Panel
    Friend WithEvents pnlGuide As System.Windows.Forms.Panel
    Friend WithEvents btnCancelGuide As Components.tbButton
    Friend WithEvents btnNext As Components.tbButton
    Friend WithEvents bgwSearchMusicFolder As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlDescription As System.Windows.Forms.Panel
    Friend WithEvents picImportMusic As Components.tbPictureBox
    Friend WithEvents lblGuideDescription2 As System.Windows.Forms.Label
    Friend WithEvents lblGuideDescription1 As System.Windows.Forms.Label
    Friend WithEvents picIcon2 As Components.tbPictureBox
    Friend WithEvents picIcon1 As Components.tbPictureBox
    Friend WithEvents lblImportMusic As System.Windows.Forms.Label
    Friend WithEvents pnlImportMusicTop As Components.tbPanel
    Friend WithEvents pnlGrid As Components.tbPanel
    Friend WithEvents btnResacn As Components.tbButton

    Private mFolderInfos As System.Collections.Generic.List(Of Welmero.CoreFoundation.FolderInfo)
    Private mSearchFolders As System.Collections.Generic.List(Of Welmero.CoreFoundation.FolderInfo)
    Private mApplication As Welmero.Components.IApplication
    Private dgvMusic As Welmero.Components.tbDataGridView
    Private mImportStatus As ImportFolderStatus
    Private mMusicManager As Welmero.Components.IPluginMusicManager
End Class
End Namespace
