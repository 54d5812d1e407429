' Sets up a hidden host form. InitializeComponent builds a tray icon whose context menu holds the
' open, settings, update, language and exit items, plus four background workers and three timers.
' The icon, menu and timers are registered in components, so Dispose releases them together. The
' form starts manually at (-2000,-2000) with no taskbar button, which keeps it off screen.
Imports System.Threading

Namespace quameVik
Partial Public Class ProcForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the managed path releases components; when disposing is False, as during
        ' finalization, the container is skipped.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mNotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents mMenu As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCheckUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSelectLang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExist As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Reports progress and accepts cancellation requests, while bgwSendData keeps the defaults and
    ''' supports neither.
    ''' </summary>
    Friend WithEvents bgwCheckUpdate As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwSendData As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Ticks every 1000 ms, and tmrUpgrade every 500 ms; tmrTimeOut sets no interval, so it keeps
    ''' the Timer default of 100 ms.
    ''' </summary>
    Private WithEvents tmrTimer As System.Windows.Forms.Timer
    Friend WithEvents bgwAnalyseAppSite As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwSendDeviceData As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrUpgrade As System.Windows.Forms.Timer
    Friend WithEvents tmrTimeOut As System.Windows.Forms.Timer


    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mNotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mMenu = New Welmero.Components.tbContextMenuStrip(Me.components)
        Me.tsmiOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tss1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.tss4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiCheckUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSelectLang = New System.Windows.Forms.ToolStripMenuItem
        Me.tss2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiExist = New System.Windows.Forms.ToolStripMenuItem
        Me.bgwCheckUpdate = New System.ComponentModel.BackgroundWorker
        Me.bgwSendData = New System.ComponentModel.BackgroundWorker
        Me.tmrTimer = New System.Windows.Forms.Timer(Me.components)
        Me.bgwAnalyseAppSite = New System.ComponentModel.BackgroundWorker
        Me.bgwSendDeviceData = New System.ComponentModel.BackgroundWorker
        Me.tmrUpgrade = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.mMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'mNotifyIcon
        '
        Me.mNotifyIcon.ContextMenuStrip = Me.mMenu
        Me.mNotifyIcon.Text = "NotifyIcon1"
        '
        'mMenu
        '
        Me.mMenu.DropShadowEnabled = False
        Me.mMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpen, Me.tss1, Me.tsmiSetting, Me.tss4, Me.tsmiCheckUpdate, Me.tsmiSelectLang, Me.tss2, Me.tsmiExist})
        Me.mMenu.Name = "mMenu"
        Me.mMenu.tbBackColor = System.Drawing.Color.White
        Me.mMenu.tbSelectedItemBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.mMenu.tbSelectedItemBorderColor = System.Drawing.Color.FromArgb(CType(CType(182, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.mMenu.tbSelectedItemForeColor = System.Drawing.Color.White
        Me.mMenu.Size = New System.Drawing.Size(155, 132)
        '
        'tsmiOpen
        '
        Me.tsmiOpen.Name = "tsmiOpen"
        Me.tsmiOpen.Size = New System.Drawing.Size(154, 22)
        Me.tsmiOpen.Text = "ti.open"
        '
        'tss1
        '
        Me.tss1.Name = "tss1"
        Me.tss1.Size = New System.Drawing.Size(151, 6)
        '
        'tsmiSetting
        '
        Me.tsmiSetting.Name = "tsmiSetting"
        Me.tsmiSetting.Size = New System.Drawing.Size(154, 22)
        Me.tsmiSetting.Text = "ti.settings"
        '
        'tss4
        '
        Me.tss4.Name = "tss4"
        Me.tss4.Size = New System.Drawing.Size(151, 6)
        '
        'tsmiCheckUpdate
        '
        Me.tsmiCheckUpdate.Name = "tsmiCheckUpdate"
        Me.tsmiCheckUpdate.Size = New System.Drawing.Size(154, 22)
        Me.tsmiCheckUpdate.Text = "ti.update"
        '
        'tsmiSelectLang
        '
        Me.tsmiSelectLang.Name = "tsmiSelectLang"
        Me.tsmiSelectLang.Size = New System.Drawing.Size(154, 22)
        Me.tsmiSelectLang.Text = "ti.language"
        '
        'tss2
        '
        Me.tss2.Name = "tss2"
        Me.tss2.Size = New System.Drawing.Size(151, 6)
        '
        'tsmiExist
        '
        Me.tsmiExist.Name = "tsmiExist"
        Me.tsmiExist.Size = New System.Drawing.Size(154, 22)
        Me.tsmiExist.Text = "ti.exit"
        '
        'bgwCheckUpdate
        '
        Me.bgwCheckUpdate.WorkerReportsProgress = True
        Me.bgwCheckUpdate.WorkerSupportsCancellation = True
        '
        'bgwSendData
        '
        '
        'tmrTimer
        '
        Me.tmrTimer.Interval = 1000
        '
        'bgwAnalyseAppSite
        '
        Me.bgwAnalyseAppSite.WorkerSupportsCancellation = True
        '
        'bgwSendDeviceData
        '
        Me.bgwSendDeviceData.WorkerReportsProgress = True
        '
        'tmrUpgrade
        '
        Me.tmrUpgrade.Interval = 500
        '
        'ProcForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(100, 100)
        Me.Location = New System.Drawing.Point(-2000, -2000)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "proc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.mMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#Region "Private declares"
    Private mainWait As Boolean
    Private loginSuccess As Boolean
    Public SplashForm As SplashForm
    Private _updateTime As Date
    ''' <summary>
    ''' Shared, so every ProcForm instance sees the same reference.
    ''' </summary>
    Private Shared _mSelf As ProcForm
    Private _defaultServer As String
    Private _updateUrl As String
    Private LiveUpdateForm As LiveUpdateForm
#End Region

#Region "Properties"
    Private loginTime As Date
    Private mLoginKey As String
    Private currentMB As Double
    Private currentLang As String
    Private watch As Thread
    Private attemptCount As Integer
    Private bitAllowMsg As Boolean
    Private bitEnable As Boolean
#End Region

    Private Const SHCNE_ASSOCCHANGED As Integer = &H8000000
    Private Const SHCNF_FLUSHNOWAIT As Integer = &H2000
    ''' <summary>
    ''' Pairs with the constants above, which are the shell's association-changed event and its flag
    ''' to flush without waiting.
    ''' </summary>
    Private Declare Sub SHChangeNotify Lib "shell32.dll" (ByVal wEventId As Integer, ByVal uFlags As Integer, ByVal dwItem1 As Integer, ByVal dwItem2 As Integer)

End Class
End Namespace
