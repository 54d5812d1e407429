Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IconSort
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.pnlMain = New Welmero.Components.tbPanel()
        Me.gpbExist = New System.Windows.Forms.GroupBox()
        Me.chkSetFirstPageEmpty = New System.Windows.Forms.CheckBox()
        Me.chkAutoRangeUnknownGenre = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreThirdPage = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreSencondPage = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreFirstPage = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreFolder = New System.Windows.Forms.CheckBox()
        Me.btnOK = New Welmero.Components.tbButton()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.pnlMain.SuspendLayout()
        Me.gpbExist.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(345, 185)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = My.Resources.ButtonStyle1
        Me.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnCancel.tbBadgeNumber = 0
        Me.btnCancel.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCancel.tbIconHoldPlace = True
        Me.btnCancel.tbIconImage = Nothing
        Me.btnCancel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCancel.tbIconMore = False
        Me.btnCancel.tbIconMouseDown = Nothing
        Me.btnCancel.tbIconMouseHover = Nothing
        Me.btnCancel.tbIconMouseLeave = Nothing
        Me.btnCancel.tbIconPlaceText = 2
        Me.btnCancel.tbImageDisabled = Nothing
        Me.btnCancel.tbImageMouseDown = Nothing
        Me.btnCancel.tbImageMouseHover = Nothing
        Me.btnCancel.tbImageMouseLeave = Nothing
        Me.btnCancel.tbShadow = True
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(50, 131, 156)
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = ""
        Me.btnCancel.tbText = ""
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.White
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.White
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.White
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.White
        Me.btnCancel.tbTextEnable = False
        Me.btnCancel.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.Controls.Add(Me.gpbExist)
        Me.pnlMain.Location = New System.Drawing.Point(1, 31)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(422, 148)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbShowWatermark = False
        Me.pnlMain.tbSplit = ""
        Me.pnlMain.tbWatermark = Nothing
        Me.pnlMain.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlMain.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'gpbExist
        '
        Me.gpbExist.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbExist.Controls.Add(Me.chkSetFirstPageEmpty)
        Me.gpbExist.Controls.Add(Me.chkAutoRangeUnknownGenre)
        Me.gpbExist.Controls.Add(Me.chkIgnoreThirdPage)
        Me.gpbExist.Controls.Add(Me.chkIgnoreSencondPage)
        Me.gpbExist.Controls.Add(Me.chkIgnoreFirstPage)
        Me.gpbExist.Controls.Add(Me.chkIgnoreFolder)
        Me.gpbExist.Location = New System.Drawing.Point(12, 13)
        Me.gpbExist.Name = "gpbExist"
        Me.gpbExist.Size = New System.Drawing.Size(399, 134)
        Me.gpbExist.TabIndex = 0
        Me.gpbExist.TabStop = False
        Me.gpbExist.Text = ""
        '
        'chkSetFirstPageEmpty
        '
        Me.chkSetFirstPageEmpty.AutoSize = True
        Me.chkSetFirstPageEmpty.Location = New System.Drawing.Point(260, 69)
        Me.chkSetFirstPageEmpty.Name = "chkSetFirstPageEmpty"
        Me.chkSetFirstPageEmpty.Size = New System.Drawing.Size(72, 16)
        Me.chkSetFirstPageEmpty.TabIndex = 5
        Me.chkSetFirstPageEmpty.Text = ""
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
        Me.chkAutoRangeUnknownGenre.Text = ""
        Me.chkAutoRangeUnknownGenre.UseVisualStyleBackColor = True
        '
        'chkIgnoreThirdPage
        '
        Me.chkIgnoreThirdPage.AutoSize = True
        Me.chkIgnoreThirdPage.Location = New System.Drawing.Point(260, 31)
        Me.chkIgnoreThirdPage.Name = "chkIgnoreThirdPage"
        Me.chkIgnoreThirdPage.Size = New System.Drawing.Size(84, 16)
        Me.chkIgnoreThirdPage.TabIndex = 3
        Me.chkIgnoreThirdPage.Text = ""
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
        Me.chkIgnoreSencondPage.Text = ""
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
        Me.chkIgnoreFirstPage.Text = ""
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
        Me.chkIgnoreFolder.Text = ""
        Me.chkIgnoreFolder.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BindingForm = Nothing
        Me.btnOK.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.Location = New System.Drawing.Point(262, 185)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnOK.Selectable = True
        Me.btnOK.Size = New System.Drawing.Size(77, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.tbAdriftIconWhenHover = False
        Me.btnOK.tbAutoSize = False
        Me.btnOK.tbAutoSizeEx = False
        Me.btnOK.tbBackgroundImage = My.Resources.ButtonStyle_Green
        Me.btnOK.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnOK.tbBadgeNumber = 0
        Me.btnOK.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOK.tbIconHoldPlace = True
        Me.btnOK.tbIconImage = Nothing
        Me.btnOK.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnOK.tbIconMore = False
        Me.btnOK.tbIconMouseDown = Nothing
        Me.btnOK.tbIconMouseHover = Nothing
        Me.btnOK.tbIconMouseLeave = Nothing
        Me.btnOK.tbIconPlaceText = 2
        Me.btnOK.tbImageDisabled = Nothing
        Me.btnOK.tbImageMouseDown = Nothing
        Me.btnOK.tbImageMouseHover = Nothing
        Me.btnOK.tbImageMouseLeave = Nothing
        Me.btnOK.tbShadow = True
        Me.btnOK.tbShadowColor = System.Drawing.Color.FromArgb(2, 144, 21)
        Me.btnOK.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnOK.tbShowToolTipOnButton = False
        Me.btnOK.tbSplit = ""
        Me.btnOK.tbText = ""
        Me.btnOK.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOK.tbTextColor = System.Drawing.Color.White
        Me.btnOK.tbTextColorDisable = System.Drawing.Color.White
        Me.btnOK.tbTextColorDown = System.Drawing.Color.White
        Me.btnOK.tbTextColorHover = System.Drawing.Color.White
        Me.btnOK.tbTextEnable = False
        Me.btnOK.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.tbToolTip = ""
        Me.btnOK.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btnOK.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(396, 1)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 3
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
        Me.btn_close.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btn_close.tbBadgeNumber = 0
        Me.btn_close.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btn_close.tbIconHoldPlace = True
        Me.btn_close.tbIconImage = Nothing
        Me.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btn_close.tbIconMore = False
        Me.btn_close.tbIconMouseDown = Nothing
        Me.btn_close.tbIconMouseHover = Nothing
        Me.btn_close.tbIconMouseLeave = Nothing
        Me.btn_close.tbIconPlaceText = 2
        Me.btn_close.tbImageDisabled = Nothing
        Me.btn_close.tbImageMouseDown = Nothing
        Me.btn_close.tbImageMouseHover = Nothing
        Me.btn_close.tbImageMouseLeave = Nothing
        Me.btn_close.tbShadow = False
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160)
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = ""
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextEnable = False
        Me.btn_close.tbTextFont = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117)
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        '
        'IconSort
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(425, 217)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(40, 140)
        Me.Name = "IconSort"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.subForm_bg
        Me.tbShowTitlemark = True
        Me.tbShowTitleOnForm = True
        Me.Text = ""
        Me.pnlMain.ResumeLayout(False)
        Me.gpbExist.ResumeLayout(False)
        Me.gpbExist.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents gpbExist As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As Welmero.Components.tbButton
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents chkIgnoreThirdPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreSencondPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreFirstPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRangeUnknownGenre As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetFirstPageEmpty As System.Windows.Forms.CheckBox
End Class
End Namespace
