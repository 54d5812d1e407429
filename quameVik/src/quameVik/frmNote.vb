' Declares the designer half of a note form built on frmDeviceBase, holding its menu items,
' panels, buttons, grid and picture box, plus private editing-state fields. Dispose releases the
' designer component container before handing off to the base form.
Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNote
    Inherits frmDeviceBase

    'Windows Form 设计器所必需的
    Private containerComponents As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call, not during finalization.
        If disposing Then
            If Not (containerComponents Is Nothing) Then
                containerComponents.Dispose()
            End If
        End If
        ' Runs in both cases so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub
	Friend WithEvents tsmiImport As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tsmiExport As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents pnlGroupInfo As Welmero.Components.tbPanel
	Friend WithEvents pnliCloudNotify As Welmero.Components.tbPanel
	Friend WithEvents btnHowToUseNote As Welmero.Components.tbButton
	Friend WithEvents btnHide As Welmero.Components.tbButton
	Friend WithEvents lbliCloudNotify As Label
	Friend WithEvents piciCloud As PictureBox
	Private isEditing As Boolean
	Private firstcol As Boolean
	Private isNewCreated As Boolean
	Private isIniting As Boolean
	Private selectCount As Integer
	Private note As Welmero.Device.iPhoneNote
	Private wb As WebBrowser
	Private fileExistForm As frmFileExist
	Private addFileDialog As OpenFileDialog
	Friend WithEvents dgvContacts As Welmero.Components.tbDataGridView
	Private stateFlag As Boolean
	''' <summary>
	''' Decimal codes of the Win32 edit-control messages, meant as the msg argument to SendMessage.
	''' </summary>
	Private Const EM_GETFIRSTVISIBLELINE As Integer = 206
	Private Const EM_LINEFROMCHAR As Integer = 201
	Private Const EM_LINEINDEX As Integer = 187

	''' <summary>
	''' Auto lets the runtime choose the ANSI or Unicode entry point; wParam and lParam are declared
	''' as 32-bit Integers.
	''' </summary>
	Private Declare Auto Function SendMessage Lib "user32 " (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr
End Class
End Namespace
