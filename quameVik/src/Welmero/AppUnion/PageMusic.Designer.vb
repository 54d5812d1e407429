Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PageMusic
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtSearch = New Welmero.Components.tbSearch
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.menuMusic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.menuGoToPath = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuPaly = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.menuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.btnDelete = New Welmero.Components.tbButton
        Me.btnOpen = New Welmero.Components.tbButton
        Me.mTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClearEmptyRecord = New Welmero.Components.tbButton
        Me.menuMusic.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.Transparent
        Me.txtSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearch.Location = New System.Drawing.Point(456, -1)
        Me.txtSearch.MinimumSize = New System.Drawing.Size(60, 30)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.SearchMore = False
        Me.txtSearch.SearchText = ""
        Me.txtSearch.SearchTipText = ""
        Me.txtSearch.ShowSearch = True
        Me.txtSearch.Size = New System.Drawing.Size(229, 30)
        Me.txtSearch.TabIndex = 0
        Me.txtSearch.Timer = True
        Me.txtSearch.TimerInterval = 0.5
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.ContextMenuStrip = Me.menuMusic
        Me.pnlMain.Location = New System.Drawing.Point(0, 27)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(687, 577)
        Me.pnlMain.TabIndex = 16
        '
        'menuMusic
        '
        Me.menuMusic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOpen, Me.menuGoToPath, Me.ToolStripSeparator1, Me.menuPaly, Me.ToolStripSeparator2, Me.menuDelete})
        Me.menuMusic.Name = "menuMusic"
        Me.menuMusic.Size = New System.Drawing.Size(123, 104)
        '
        'menuOpen
        '
        Me.menuOpen.Name = "menuOpen"
        Me.menuOpen.Size = New System.Drawing.Size(122, 22)
        Me.menuOpen.Text = "打开"
        '
        'menuGoToPath
        '
        Me.menuGoToPath.Name = "menuGoToPath"
        Me.menuGoToPath.Size = New System.Drawing.Size(122, 22)
        Me.menuGoToPath.Text = "转到文件目录"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(119, 6)
        '
        'menuPaly
        '
        Me.menuPaly.Name = "menuPaly"
        Me.menuPaly.Size = New System.Drawing.Size(122, 22)
        Me.menuPaly.Text = "播放"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(119, 6)
        '
        'menuDelete
        '
        Me.menuDelete.Name = "menuDelete"
        Me.menuDelete.Size = New System.Drawing.Size(122, 22)
        Me.menuDelete.Text = "删除"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BindingForm = Nothing
        Me.btnDelete.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(114, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Selectable = True
        Me.btnDelete.Size = New System.Drawing.Size(63, 23)
        Me.btnDelete.TabIndex = 22
        Me.btnDelete.TabStop = False
        Me.btnDelete.tbAdriftIconWhenHover = False
        Me.btnDelete.tbAutoSize = False
        Me.btnDelete.tbBadgeNumber = 0
        Me.btnDelete.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnDelete.tbIconHoldPlace = True
        Me.btnDelete.tbIconImage = Global.My.Resources.Resources.f_del
        Me.btnDelete.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbIconMore = False
        Me.btnDelete.tbIconMouseDown = Nothing
        Me.btnDelete.tbIconMouseHover = Nothing
        Me.btnDelete.tbIconMouseLeave = Global.My.Resources.Resources.f_del
        Me.btnDelete.tbIconThreeState = Nothing
        Me.btnDelete.tbImageDisabled = Nothing
        Me.btnDelete.tbImageMouseDown = Global.My.Resources.Resources.f_ButtonBg
        Me.btnDelete.tbImageMouseHover = Global.My.Resources.Resources.f_ButtonBg
        Me.btnDelete.tbImageMouseLeave = Nothing
        Me.btnDelete.tbMouseImageFourState = Nothing
        Me.btnDelete.tbMouseImageThreeState = Nothing
        Me.btnDelete.tbShadow = False
        Me.btnDelete.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnDelete.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnDelete.tbShowToolTipOnButton = False
        Me.btnDelete.tbSplit = ""
        Me.btnDelete.tbText = "删除"
        Me.btnDelete.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.tbTextColor = System.Drawing.Color.Black
        Me.btnDelete.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDelete.tbToolTip = ""
        Me.btnDelete.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnDelete.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.Transparent
        Me.btnOpen.BindingForm = Nothing
        Me.btnOpen.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpen.Location = New System.Drawing.Point(8, 2)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Selectable = True
        Me.btnOpen.Size = New System.Drawing.Size(100, 23)
        Me.btnOpen.TabIndex = 19
        Me.btnOpen.TabStop = False
        Me.btnOpen.tbAdriftIconWhenHover = False
        Me.btnOpen.tbAutoSize = False
        Me.btnOpen.tbBadgeNumber = 0
        Me.btnOpen.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpen.tbIconHoldPlace = True
        Me.btnOpen.tbIconImage = Global.My.Resources.Resources.f_open
        Me.btnOpen.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpen.tbIconMore = False
        Me.btnOpen.tbIconMouseDown = Nothing
        Me.btnOpen.tbIconMouseHover = Nothing
        Me.btnOpen.tbIconMouseLeave = Global.My.Resources.Resources.f_open
        Me.btnOpen.tbIconThreeState = Nothing
        Me.btnOpen.tbImageDisabled = Nothing
        Me.btnOpen.tbImageMouseDown = Global.My.Resources.Resources.f_ButtonBg
        Me.btnOpen.tbImageMouseHover = Global.My.Resources.Resources.f_ButtonBg
        Me.btnOpen.tbImageMouseLeave = Nothing
        Me.btnOpen.tbMouseImageFourState = Nothing
        Me.btnOpen.tbMouseImageThreeState = Nothing
        Me.btnOpen.tbShadow = False
        Me.btnOpen.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpen.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpen.tbShowToolTipOnButton = False
        Me.btnOpen.tbSplit = ""
        Me.btnOpen.tbText = "打开"
        Me.btnOpen.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpen.tbTextColor = System.Drawing.Color.Black
        Me.btnOpen.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpen.tbToolTip = ""
        Me.btnOpen.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpen.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'btnClearEmptyRecord
        '
        Me.btnClearEmptyRecord.BackColor = System.Drawing.Color.Transparent
        Me.btnClearEmptyRecord.BindingForm = Nothing
        Me.btnClearEmptyRecord.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnClearEmptyRecord.Location = New System.Drawing.Point(183, 2)
        Me.btnClearEmptyRecord.Name = "btnClearEmptyRecord"
        Me.btnClearEmptyRecord.Selectable = True
        Me.btnClearEmptyRecord.Size = New System.Drawing.Size(156, 23)
        Me.btnClearEmptyRecord.TabIndex = 23
        Me.btnClearEmptyRecord.TabStop = False
        Me.btnClearEmptyRecord.tbAdriftIconWhenHover = False
        Me.btnClearEmptyRecord.tbAutoSize = False
        Me.btnClearEmptyRecord.tbBadgeNumber = 0
        Me.btnClearEmptyRecord.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnClearEmptyRecord.tbIconHoldPlace = True
        Me.btnClearEmptyRecord.tbIconImage = Global.My.Resources.Resources.f_del
        Me.btnClearEmptyRecord.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClearEmptyRecord.tbIconMore = False
        Me.btnClearEmptyRecord.tbIconMouseDown = Nothing
        Me.btnClearEmptyRecord.tbIconMouseHover = Nothing
        Me.btnClearEmptyRecord.tbIconMouseLeave = Global.My.Resources.Resources.f_del
        Me.btnClearEmptyRecord.tbIconThreeState = Nothing
        Me.btnClearEmptyRecord.tbImageDisabled = Nothing
        Me.btnClearEmptyRecord.tbImageMouseDown = Global.My.Resources.Resources.f_ButtonBg
        Me.btnClearEmptyRecord.tbImageMouseHover = Global.My.Resources.Resources.f_ButtonBg
        Me.btnClearEmptyRecord.tbImageMouseLeave = Nothing
        Me.btnClearEmptyRecord.tbMouseImageFourState = Nothing
        Me.btnClearEmptyRecord.tbMouseImageThreeState = Nothing
        Me.btnClearEmptyRecord.tbShadow = False
        Me.btnClearEmptyRecord.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnClearEmptyRecord.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnClearEmptyRecord.tbShowToolTipOnButton = False
        Me.btnClearEmptyRecord.tbSplit = ""
        Me.btnClearEmptyRecord.tbText = ""
        Me.btnClearEmptyRecord.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClearEmptyRecord.tbTextColor = System.Drawing.Color.Black
        Me.btnClearEmptyRecord.tbTextFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnClearEmptyRecord.tbToolTip = ""
        Me.btnClearEmptyRecord.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnClearEmptyRecord.tbToolTipFont = New System.Drawing.Font("宋体", 9.0!)
        '
        'PageMusic
        '
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(687, 603)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnClearEmptyRecord)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.txtSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(15, 46)
        Me.Name = "PageMusic"
        Me.tbGuiBackground = Global.My.Resources.Resources.form_bg_sub
        Me.tbSplit = "form_bg_sub"
        Me.menuMusic.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnOpen As Welmero.Components.tbButton
    Friend WithEvents mTip As System.Windows.Forms.ToolTip
    Friend WithEvents menuMusic As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGoToPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuPaly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClearEmptyRecord As Welmero.Components.tbButton
End Class
End Namespace
