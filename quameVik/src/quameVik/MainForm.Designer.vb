Imports Welmero.Components


Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements Welmero.Components.IApplication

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

    Friend WithEvents btn_minimize As Welmero.Components.tbButton
    Friend WithEvents btn_normal As Welmero.Components.tbButton
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents btn_Setting As Welmero.Components.tbButton
    Friend WithEvents pnlFormContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlState As Welmero.Components.tbPanel
    Friend WithEvents picMode As System.Windows.Forms.PictureBox
    Friend WithEvents btnDownload As Welmero.Components.tbButton
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblCharging As System.Windows.Forms.Label
    Friend WithEvents picCharging As System.Windows.Forms.PictureBox
    Friend WithEvents menuMain As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectLang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmFeedback As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFeedBack As Welmero.Components.tbButton

    Public mDevice As Welmero.Device.iPhoneDevice
    Private mRecoveryDevice As Welmero.Device.iPhoneRecoveryDevice
    Private mServiceContainer As System.ComponentModel.Design.ServiceContainer
    Private mIsReady As Boolean
    Private mCurrentFunctionKey As Welmero.CoreFoundation.FunctionKey
    Private mDictFunctionName As System.Collections.Generic.Dictionary(Of Welmero.CoreFoundation.FunctionKey, String)
    Private mListRadioButtons As System.Collections.Generic.List(Of Welmero.Components.tbRadioButton)
    Private mSelectedRadioButton As Welmero.Components.tbRadioButton
    Private mDownloadManager As Welmero.CoreFoundation.MultiThreadDownload
    Private mFrmFeedback As frmFeedback
    Private mToolTip As System.Windows.Forms.ToolTip
    Private mIsExiting As Boolean
    Private mLockObject As Object
    Private mFormClosingHandler As System.Windows.Forms.FormClosingEventHandler
    Private mActionFunc As Welmero.Components.ActionFuncType

End Class
End Namespace
