Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIconSort
    Inherits Welmero.Components.tbBaseGuiForm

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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    Friend WithEvents btn_close As Welmero.Components.tbButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_close = New Welmero.Components.tbButton
        Me.btnCancel = New Welmero.Components.tbButton
        Me.btnOK = New Welmero.Components.tbButton
        Me.gpbExist = New System.Windows.Forms.GroupBox
        Me.chkSetFirstPageEmpty = New System.Windows.Forms.CheckBox
        Me.chkAutoRangeUnknownGenre = New System.Windows.Forms.CheckBox
        Me.chkIgnoreThirdPage = New System.Windows.Forms.CheckBox
        Me.chkIgnoreSencondPage = New System.Windows.Forms.CheckBox
        Me.chkIgnoreFirstPage = New System.Windows.Forms.CheckBox
        Me.chkIgnoreFolder = New System.Windows.Forms.CheckBox
        Me.gpbExist.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(399, 1)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 3
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = Nothing
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbEndEllipsis = False
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbIconPlaceText = 2
        Me.btn_close.tbImageMouseDown = Nothing
        Me.btn_close.tbImageMouseHover = Nothing
        Me.btn_close.tbImageMouseLeave = Nothing
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = ""
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbReadOnly = False
        Me.btn_close.tbTextMouseDownPlace = 0
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(350, 176)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(65, 23)
        Me.btnCancel.TabIndex = 42
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = My.Resources.btn_4_white
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCancel.tbBadgeNumber = 0
        Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancel.tbEndEllipsis = False
        Me.btnCancel.tbIconHoldPlace = True
        Me.btnCancel.tbIconImage = Nothing
        Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCancel.tbIconMore = False
        Me.btnCancel.tbIconMouseDown = Nothing
        Me.btnCancel.tbIconMouseHover = Nothing
        Me.btnCancel.tbIconMouseLeave = Nothing
        Me.btnCancel.tbIconPlaceText = 2
        Me.btnCancel.tbImageMouseDown = Nothing
        Me.btnCancel.tbImageMouseHover = Nothing
        Me.btnCancel.tbImageMouseLeave = Nothing
        Me.btnCancel.tbShadow = False
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = ""
        Me.btnCancel.tbText = ""
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.btnCancel.tbReadOnly = False
        Me.btnCancel.tbTextMouseDownPlace = 0
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnCancel.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BindingForm = Nothing
        Me.btnOK.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.Location = New System.Drawing.Point(276, 176)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnOK.Selectable = True
        Me.btnOK.Size = New System.Drawing.Size(65, 23)
        Me.btnOK.TabIndex = 41
        Me.btnOK.tbAdriftIconWhenHover = False
        Me.btnOK.tbAutoSize = False
        Me.btnOK.tbAutoSizeEx = False
        Me.btnOK.tbBackgroundImage = My.Resources.btn_4_blue
        Me.btnOK.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnOK.tbBadgeNumber = 0
        Me.btnOK.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOK.tbEndEllipsis = False
        Me.btnOK.tbIconHoldPlace = True
        Me.btnOK.tbIconImage = Nothing
        Me.btnOK.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnOK.tbIconMore = False
        Me.btnOK.tbIconMouseDown = Nothing
        Me.btnOK.tbIconMouseHover = Nothing
        Me.btnOK.tbIconMouseLeave = Nothing
        Me.btnOK.tbIconPlaceText = 2
        Me.btnOK.tbImageMouseDown = Nothing
        Me.btnOK.tbImageMouseHover = Nothing
        Me.btnOK.tbImageMouseLeave = Nothing
        Me.btnOK.tbShadow = False
        Me.btnOK.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnOK.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOK.tbShowToolTipOnButton = False
        Me.btnOK.tbSplit = ""
        Me.btnOK.tbText = ""
        Me.btnOK.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbTextColor = System.Drawing.Color.White
        Me.btnOK.tbTextColorDisable = System.Drawing.Color.White
        Me.btnOK.tbTextColorDown = System.Drawing.Color.White
        Me.btnOK.tbTextColorHover = System.Drawing.Color.White
        Me.btnOK.tbReadOnly = False
        Me.btnOK.tbTextMouseDownPlace = 0
        Me.btnOK.tbToolTip = ""
        Me.btnOK.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOK.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnOK.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gpbExist
        '
        Me.gpbExist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.gpbExist.BackColor = System.Drawing.Color.Transparent
        Me.gpbExist.Controls.Add(Me.chkSetFirstPageEmpty)
        Me.gpbExist.Controls.Add(Me.chkAutoRangeUnknownGenre)
        Me.gpbExist.Controls.Add(Me.chkIgnoreThirdPage)
        Me.gpbExist.Controls.Add(Me.chkIgnoreSencondPage)
        Me.gpbExist.Controls.Add(Me.chkIgnoreFirstPage)
        Me.gpbExist.Controls.Add(Me.chkIgnoreFolder)
        Me.gpbExist.Location = New System.Drawing.Point(10, 37)
        Me.gpbExist.Name = "gpbExist"
        Me.gpbExist.Size = New System.Drawing.Size(408, 133)
        Me.gpbExist.TabIndex = 43
        Me.gpbExist.TabStop = False
        Me.gpbExist.Text = "系统智能排序选项："
        '
        'chkSetFirstPageEmpty
        '
        Me.chkSetFirstPageEmpty.AutoSize = True
        Me.chkSetFirstPageEmpty.Location = New System.Drawing.Point(260, 69)
        Me.chkSetFirstPageEmpty.Name = "chkSetFirstPageEmpty"
        Me.chkSetFirstPageEmpty.Size = New System.Drawing.Size(72, 16)
        Me.chkSetFirstPageEmpty.TabIndex = 5
        Me.chkSetFirstPageEmpty.Text = "首页保留空白"
        Me.chkSetFirstPageEmpty.UseVisualStyleBackColor = True
        '
        'chkAutoRangeUnknownGenre
        '
        Me.chkAutoRangeUnknownGenre.AutoSize = True
        Me.chkAutoRangeUnknownGenre.Checked = True
        Me.chkAutoRangeUnknownGenre.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoRangeUnknownGenre.Location = New System.Drawing.Point(14, 105)
        Me.chkAutoRangeUnknownGenre.Name = "chkAutoRangeUnknownGenre"
        Me.chkAutoRangeUnknownGenre.Size = New System.Drawing.Size(144, 16)
        Me.chkAutoRangeUnknownGenre.TabIndex = 4
        Me.chkAutoRangeUnknownGenre.Text = "自动排放应用到最后一页"
        Me.chkAutoRangeUnknownGenre.UseVisualStyleBackColor = True
        '
        'chkIgnoreThirdPage
        '
        Me.chkIgnoreThirdPage.AutoSize = True
        Me.chkIgnoreThirdPage.Location = New System.Drawing.Point(260, 31)
        Me.chkIgnoreThirdPage.Name = "chkIgnoreThirdPage"
        Me.chkIgnoreThirdPage.Size = New System.Drawing.Size(84, 16)
        Me.chkIgnoreThirdPage.TabIndex = 3
        Me.chkIgnoreThirdPage.Text = "忽略第三页"
        Me.chkIgnoreThirdPage.UseVisualStyleBackColor = True
        '
        'chkIgnoreSencondPage
        '
        Me.chkIgnoreSencondPage.AutoSize = True
        Me.chkIgnoreSencondPage.Checked = True
        Me.chkIgnoreSencondPage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreSencondPage.Location = New System.Drawing.Point(137, 31)
        Me.chkIgnoreSencondPage.Name = "chkIgnoreSencondPage"
        Me.chkIgnoreSencondPage.Size = New System.Drawing.Size(84, 16)
        Me.chkIgnoreSencondPage.TabIndex = 2
        Me.chkIgnoreSencondPage.Text = "忽略第二页"
        Me.chkIgnoreSencondPage.UseVisualStyleBackColor = True
        '
        'chkIgnoreFirstPage
        '
        Me.chkIgnoreFirstPage.AutoSize = True
        Me.chkIgnoreFirstPage.Checked = True
        Me.chkIgnoreFirstPage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreFirstPage.Location = New System.Drawing.Point(14, 31)
        Me.chkIgnoreFirstPage.Name = "chkIgnoreFirstPage"
        Me.chkIgnoreFirstPage.Size = New System.Drawing.Size(84, 16)
        Me.chkIgnoreFirstPage.TabIndex = 1
        Me.chkIgnoreFirstPage.Text = "忽略首页"
        Me.chkIgnoreFirstPage.UseVisualStyleBackColor = True
        '
        'chkIgnoreFolder
        '
        Me.chkIgnoreFolder.AutoSize = True
        Me.chkIgnoreFolder.Checked = True
        Me.chkIgnoreFolder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreFolder.Location = New System.Drawing.Point(14, 69)
        Me.chkIgnoreFolder.Name = "chkIgnoreFolder"
        Me.chkIgnoreFolder.Size = New System.Drawing.Size(108, 16)
        Me.chkIgnoreFolder.TabIndex = 0
        Me.chkIgnoreFolder.Text = "忽略智能文件夹"
        Me.chkIgnoreFolder.UseVisualStyleBackColor = True
        '
        'frmIconSort
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(428, 209)
        Me.Controls.Add(Me.gpbExist)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btn_close)
        Me.MinimumSize = New System.Drawing.Size(11, 40)
        Me.Name = "frmIconSort"
        Me.tbGuiBackground = My.Resources.frm_bg_blank
        Me.tbShowTitlemark = True
        Me.tbShowTitleOnForm = True
        Me.tbSplit = "|"
        Me.Text = "整理图标"
        Me.gpbExist.ResumeLayout(False)
        Me.gpbExist.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnOK As Welmero.Components.tbButton
    Friend WithEvents gpbExist As System.Windows.Forms.GroupBox
    Friend WithEvents chkSetFirstPageEmpty As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRangeUnknownGenre As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreThirdPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreSencondPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreFirstPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreFolder As System.Windows.Forms.CheckBox
End Class
End Namespace
