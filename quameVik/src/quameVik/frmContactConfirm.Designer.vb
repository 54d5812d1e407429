Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContactConfirm
    Inherits Welmero.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContactConfirm))
        Me.btnCancel = New Welmero.Components.tbButton()
        Me.pnlMain = New Welmero.Components.tbPanel()
        Me.lblContact = New Welmero.Components.tbLabel()
        Me.btnSkip = New Welmero.Components.tbButton()
        Me.btnCreateNew = New Welmero.Components.tbButton()
        Me.btnCover = New Welmero.Components.tbButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_close = New Welmero.Components.tbButton()
        Me.chkUnPrompt = New Welmero.Components.tbCheckBox()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(394, 382)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(77, 25)
        Me.btnCancel.TabIndex = 11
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
        Me.btnCancel.tbTextColor = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.Black
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.Black
        Me.btnCancel.tbReadOnly = False
        Me.btnCancel.tbTextMouseDownPlace = 0
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnCancel.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.lblContact)
        Me.pnlMain.Controls.Add(Me.btnSkip)
        Me.pnlMain.Controls.Add(Me.btnCreateNew)
        Me.pnlMain.Controls.Add(Me.btnCover)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Location = New System.Drawing.Point(1, 30)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(481, 345)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnlMain.TabIndex = 9
        Me.pnlMain.tbBackgroundImage = Nothing
        Me.pnlMain.tbShowWatermark = False
        Me.pnlMain.tbSplit = ""
        Me.pnlMain.tbWatermark = Nothing
        Me.pnlMain.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlMain.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblContact
        '
        Me.lblContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblContact.AutoEllipsis = True
        Me.lblContact.Location = New System.Drawing.Point(41, 313)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(402, 19)
        Me.lblContact.TabIndex = 8
        Me.lblContact.tbAdriftWhenHover = False
        Me.lblContact.tbAutoEllipsis = True
        Me.lblContact.tbAutoSize = False
        Me.lblContact.tbHideImage = False
        Me.lblContact.tbIconImage = Nothing
        Me.lblContact.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblContact.tbIconPlaceText = 5
        Me.lblContact.tbShadow = False
        Me.lblContact.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblContact.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblContact.tbShowScrolling = False
        Me.lblContact.Text = ""
        Me.lblContact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSkip
        '
        Me.btnSkip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSkip.BackColor = System.Drawing.Color.Transparent
        Me.btnSkip.BindingForm = Nothing
        Me.btnSkip.Font = New System.Drawing.Font("", 15.0!)
        Me.btnSkip.Location = New System.Drawing.Point(44, 234)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnSkip.Selectable = True
        Me.btnSkip.Size = New System.Drawing.Size(392, 60)
        Me.btnSkip.TabIndex = 7
        Me.btnSkip.tbAdriftIconWhenHover = False
        Me.btnSkip.tbAutoSize = False
        Me.btnSkip.tbAutoSizeEx = False
        Me.btnSkip.tbBackgroundImage = My.Resources.btn_file_copy
        Me.btnSkip.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnSkip.tbBadgeNumber = 0
        Me.btnSkip.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSkip.tbEndEllipsis = False
        Me.btnSkip.tbIconHoldPlace = True
        Me.btnSkip.tbIconImage = My.Resources.btn_file_arrow
        Me.btnSkip.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSkip.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSkip.tbIconMore = False
        Me.btnSkip.tbIconMouseDown = Nothing
        Me.btnSkip.tbIconMouseHover = Nothing
        Me.btnSkip.tbIconMouseLeave = My.Resources.btn_file_arrow
        Me.btnSkip.tbIconPlaceText = 2
        Me.btnSkip.tbImageMouseDown = Nothing
        Me.btnSkip.tbImageMouseHover = Nothing
        Me.btnSkip.tbImageMouseLeave = Nothing
        Me.btnSkip.tbShadow = False
        Me.btnSkip.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnSkip.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnSkip.tbShowToolTipOnButton = True
        Me.btnSkip.tbSplit = ""
        Me.btnSkip.tbText = ""
        Me.btnSkip.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSkip.tbTextColor = System.Drawing.Color.MidnightBlue
        Me.btnSkip.tbTextColorDisable = System.Drawing.Color.MidnightBlue
        Me.btnSkip.tbTextColorDown = System.Drawing.Color.MidnightBlue
        Me.btnSkip.tbTextColorHover = System.Drawing.Color.MidnightBlue
        Me.btnSkip.tbReadOnly = False
        Me.btnSkip.tbTextMouseDownPlace = 0
        Me.btnSkip.tbToolTip = ""
        Me.btnSkip.tbToolTipColor = System.Drawing.Color.MidnightBlue
        Me.btnSkip.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnSkip.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCreateNew
        '
        Me.btnCreateNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateNew.BackColor = System.Drawing.Color.Transparent
        Me.btnCreateNew.BindingForm = Nothing
        Me.btnCreateNew.Font = New System.Drawing.Font("", 15.0!)
        Me.btnCreateNew.Location = New System.Drawing.Point(44, 144)
        Me.btnCreateNew.Name = "btnCreateNew"
        Me.btnCreateNew.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCreateNew.Selectable = True
        Me.btnCreateNew.Size = New System.Drawing.Size(392, 60)
        Me.btnCreateNew.TabIndex = 5
        Me.btnCreateNew.tbAdriftIconWhenHover = False
        Me.btnCreateNew.tbAutoSize = False
        Me.btnCreateNew.tbAutoSizeEx = False
        Me.btnCreateNew.tbBackgroundImage = My.Resources.btn_file_copy
        Me.btnCreateNew.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnCreateNew.tbBadgeNumber = 0
        Me.btnCreateNew.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCreateNew.tbEndEllipsis = False
        Me.btnCreateNew.tbIconHoldPlace = True
        Me.btnCreateNew.tbIconImage = My.Resources.btn_file_arrow
        Me.btnCreateNew.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateNew.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCreateNew.tbIconMore = False
        Me.btnCreateNew.tbIconMouseDown = Nothing
        Me.btnCreateNew.tbIconMouseHover = Nothing
        Me.btnCreateNew.tbIconMouseLeave = My.Resources.btn_file_arrow
        Me.btnCreateNew.tbIconPlaceText = 2
        Me.btnCreateNew.tbImageMouseDown = Nothing
        Me.btnCreateNew.tbImageMouseHover = Nothing
        Me.btnCreateNew.tbImageMouseLeave = Nothing
        Me.btnCreateNew.tbShadow = False
        Me.btnCreateNew.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCreateNew.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCreateNew.tbShowToolTipOnButton = True
        Me.btnCreateNew.tbSplit = ""
        Me.btnCreateNew.tbText = ""
        Me.btnCreateNew.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateNew.tbTextColor = System.Drawing.Color.MidnightBlue
        Me.btnCreateNew.tbTextColorDisable = System.Drawing.Color.MidnightBlue
        Me.btnCreateNew.tbTextColorDown = System.Drawing.Color.MidnightBlue
        Me.btnCreateNew.tbTextColorHover = System.Drawing.Color.MidnightBlue
        Me.btnCreateNew.tbReadOnly = False
        Me.btnCreateNew.tbTextMouseDownPlace = 0
        Me.btnCreateNew.tbToolTip = ""
        Me.btnCreateNew.tbToolTipColor = System.Drawing.Color.MidnightBlue
        Me.btnCreateNew.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnCreateNew.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCover
        '
        Me.btnCover.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCover.BackColor = System.Drawing.Color.Transparent
        Me.btnCover.BindingForm = Nothing
        Me.btnCover.Font = New System.Drawing.Font("", 15.0!)
        Me.btnCover.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.btnCover.Location = New System.Drawing.Point(44, 54)
        Me.btnCover.Name = "btnCover"
        Me.btnCover.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCover.Selectable = True
        Me.btnCover.Size = New System.Drawing.Size(392, 60)
        Me.btnCover.TabIndex = 3
        Me.btnCover.tbAdriftIconWhenHover = False
        Me.btnCover.tbAutoSize = False
        Me.btnCover.tbAutoSizeEx = False
        Me.btnCover.tbBackgroundImage = My.Resources.btn_file_copy
        Me.btnCover.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnCover.tbBadgeNumber = 0
        Me.btnCover.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCover.tbEndEllipsis = False
        Me.btnCover.tbIconHoldPlace = True
        Me.btnCover.tbIconImage = My.Resources.btn_file_arrow
        Me.btnCover.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCover.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCover.tbIconMore = False
        Me.btnCover.tbIconMouseDown = Nothing
        Me.btnCover.tbIconMouseHover = Nothing
        Me.btnCover.tbIconMouseLeave = My.Resources.btn_file_arrow
        Me.btnCover.tbIconPlaceText = 2
        Me.btnCover.tbImageMouseDown = Nothing
        Me.btnCover.tbImageMouseHover = Nothing
        Me.btnCover.tbImageMouseLeave = Nothing
        Me.btnCover.tbShadow = False
        Me.btnCover.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCover.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCover.tbShowToolTipOnButton = True
        Me.btnCover.tbSplit = ""
        Me.btnCover.tbText = ""
        Me.btnCover.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCover.tbTextColor = System.Drawing.Color.MidnightBlue
        Me.btnCover.tbTextColorDisable = System.Drawing.Color.MidnightBlue
        Me.btnCover.tbTextColorDown = System.Drawing.Color.MidnightBlue
        Me.btnCover.tbTextColorHover = System.Drawing.Color.MidnightBlue
        Me.btnCover.tbReadOnly = False
        Me.btnCover.tbTextMouseDownPlace = 0
        Me.btnCover.tbToolTip = ""
        Me.btnCover.tbToolTipColor = System.Drawing.Color.MidnightBlue
        Me.btnCover.tbToolTipFont = New System.Drawing.Font("", 9.0!)
        Me.btnCover.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = ""
        Me.Label2.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(22, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = ""
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(458, 0)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 13
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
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
        'chkUnPrompt
        '
        Me.chkUnPrompt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkUnPrompt.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkUnPrompt.BackColor = System.Drawing.Color.Transparent
        Me.chkUnPrompt.ForeColor = System.Drawing.Color.Black
        Me.chkUnPrompt.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.chkUnPrompt.Location = New System.Drawing.Point(17, 381)
        Me.chkUnPrompt.Name = "chkUnPrompt"
        Me.chkUnPrompt.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.chkUnPrompt.Size = New System.Drawing.Size(212, 27)
        Me.chkUnPrompt.TabIndex = 17
        Me.chkUnPrompt.tbAdriftIconWhenHover = False
        Me.chkUnPrompt.tbAutoSize = False
        Me.chkUnPrompt.tbAutoSizeEx = True
        Me.chkUnPrompt.tbIconChecked = CType(resources.GetObject("chkUnPrompt.tbIconChecked"), System.Drawing.Image)
        Me.chkUnPrompt.tbIconCheckedMouseDown = Nothing
        Me.chkUnPrompt.tbIconCheckedMouseHover = Nothing
        Me.chkUnPrompt.tbIconCheckedMouseLeave = Nothing
        Me.chkUnPrompt.tbIconCheckedState = Welmero.Components.ImageState.FourState
        Me.chkUnPrompt.tbIconHoldPlace = True
        Me.chkUnPrompt.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkUnPrompt.tbIconPlaceText = 1
        Me.chkUnPrompt.tbIconUnChecked = CType(resources.GetObject("chkUnPrompt.tbIconUnChecked"), System.Drawing.Image)
        Me.chkUnPrompt.tbIconUnCheckedMouseDown = Nothing
        Me.chkUnPrompt.tbIconUnCheckedMouseHover = Nothing
        Me.chkUnPrompt.tbIconUnCheckedMouseLeave = Nothing
        Me.chkUnPrompt.tbIconUnCheckedState = Welmero.Components.ImageState.FourState
        Me.chkUnPrompt.tbImageBackground = Nothing
        Me.chkUnPrompt.tbImageBackgroundState = Welmero.Components.ImageState.TwoState
        Me.chkUnPrompt.tbImageCheckedMouseDown = Nothing
        Me.chkUnPrompt.tbImageCheckedMouseHover = Nothing
        Me.chkUnPrompt.tbImageCheckedMouseLeave = Nothing
        Me.chkUnPrompt.tbImageUnCheckedMouseDown = Nothing
        Me.chkUnPrompt.tbImageUnCheckedMouseHover = Nothing
        Me.chkUnPrompt.tbImageUnCheckedMouseLeave = Nothing
        Me.chkUnPrompt.tbReadOnly = False
        Me.chkUnPrompt.tbShadow = False
        Me.chkUnPrompt.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.chkUnPrompt.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.chkUnPrompt.tbSplit = ""
        Me.chkUnPrompt.tbToolTip = ""
        Me.chkUnPrompt.Text = ""
        Me.chkUnPrompt.UseVisualStyleBackColor = False
        '
        'frmContactConfirm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 419)
        Me.Controls.Add(Me.chkUnPrompt)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlMain)
        Me.MinimumSize = New System.Drawing.Size(12, 12)
        Me.Name = "frmContactConfirm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbGuiBackground = My.Resources.pnl_bg_info
        Me.tbShowTitleOnForm = True
        Me.tbSplit = ""
        Me.tbTitleBackColor = System.Drawing.Color.White
        Me.tbTitleForeColor = System.Drawing.Color.Black
        Me.Text = ""
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents lblContact As Welmero.Components.tbLabel
    Friend WithEvents btnSkip As Welmero.Components.tbButton
    Friend WithEvents btnCreateNew As Welmero.Components.tbButton
    Friend WithEvents btnCover As Welmero.Components.tbButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents chkUnPrompt As Welmero.Components.tbCheckBox
End Class
End Namespace
