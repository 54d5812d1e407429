Imports Welmero.Components

Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContact
    Inherits quameVik.frmDeviceBase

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlProgress As Welmero.Components.tbPanel
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnSave As Welmero.Components.tbButton
    Friend WithEvents btnReset As Welmero.Components.tbButton
    Friend WithEvents btnGroup As Welmero.Components.tbButton
    Friend WithEvents btnCopy As Welmero.Components.tbButton
    Friend WithEvents cmsForContact As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tbContacts As Welmero.Components.tbPanel
    Friend WithEvents btnAdd As Welmero.Components.tbButton
    Friend WithEvents btnChange As Welmero.Components.tbButton
    Friend WithEvents btnNewGroup As Welmero.Components.tbButton
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents btnExport As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnImport As Welmero.Components.tbButton
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents btnNewContact As Welmero.Components.tbButton
    Friend WithEvents tvwDevice As Welmero.Components.tbTreeView
    Friend WithEvents pnlGroupInfo As Welmero.Components.tbPanel
    Friend WithEvents lblFileCount As Welmero.Components.tbLabel
    Friend WithEvents lblDeletePic As System.Windows.Forms.Label
    Friend WithEvents lblModifyPic As System.Windows.Forms.Label
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents keyCharBar As Welmero.AppUnion.CharBar
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents txtCompany As Welmero.Components.tbTextBox
    Friend WithEvents txtDepartment As Welmero.Components.tbTextBox
    Friend WithEvents txtJob As Welmero.Components.tbTextBox
    Friend WithEvents txtFirstName As Welmero.Components.tbTextBox
    Friend WithEvents txtLastName As Welmero.Components.tbTextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents lblJob As System.Windows.Forms.Label
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents bgwSave As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwUpdate As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwLoad As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmsOperate As tbContextMenuStrip
    Friend WithEvents tsmiAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportTovCard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportToOutlook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportToDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsImport As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiImportFromDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddToGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmsiTovCard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiToOutlook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiToDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFromvCard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFromOutlook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFromDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnl_Container As Welmero.Components.tbFlowLayoutPanel
    Friend WithEvents btnAddField As Welmero.Components.tbButton
    Friend WithEvents pnlSimple As Welmero.Components.tbPanel
    Friend WithEvents txtFirstNameSimple As Welmero.Components.tbTextBox
    Friend WithEvents txtLastNameSimple As Welmero.Components.tbTextBox
    Friend WithEvents lblGroupSimple As System.Windows.Forms.Label
    Friend WithEvents lblMobilePhoneSimple As System.Windows.Forms.Label
    Friend WithEvents lblFirstNameSimple As System.Windows.Forms.Label
    Friend WithEvents lblEmailSimple As System.Windows.Forms.Label
    Friend WithEvents lblLastNameSimple As System.Windows.Forms.Label
    Friend WithEvents cboGroupSimple As System.Windows.Forms.ComboBox
    Friend WithEvents txtEmailSimple As Welmero.Components.tbTextBox
    Friend WithEvents txtMobilePhoneSimple As Welmero.Components.tbTextBox
    Friend WithEvents btnSaveToDevice As Welmero.Components.tbButton
    Friend WithEvents tmsiTovCardSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmsiTovCardTotal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportTovCardTotal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSeeMore As System.Windows.Forms.Label
    Friend WithEvents lblQuickAdd As System.Windows.Forms.Label
    Friend WithEvents pnlLoading As Welmero.Components.tbPanel
    Friend WithEvents lblLoading As Welmero.Components.tbLabel
    Friend WithEvents pbLoading As System.Windows.Forms.PictureBox
    Friend WithEvents chkSelectAll As Welmero.Components.tbCheckBox
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents pnlAddField As Welmero.Components.tbPanel
    Friend WithEvents pnliCloudNotify As Welmero.Components.tbPanel
    Friend WithEvents btnHide As Welmero.Components.tbButton
    Friend WithEvents lbliCloudNotify As System.Windows.Forms.Label
    Friend WithEvents piciCloud As System.Windows.Forms.PictureBox
    Friend WithEvents btnSearch As Welmero.Components.tbButton
    Friend WithEvents dgvContacts As Welmero.Components.tbDataGridView
End Class
End Namespace
