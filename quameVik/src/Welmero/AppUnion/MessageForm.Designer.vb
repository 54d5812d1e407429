Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageForm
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessageForm))
        Me.btnCancel = New Welmero.Components.tbButton
        Me.btnSkip = New Welmero.Components.tbButton
        Me.pnlMain = New Welmero.Components.tbPanel
        Me.lblPath = New Welmero.Components.tbLabel
        Me.btnCopyNew = New Welmero.Components.tbButton
        Me.btnNoCopy = New Welmero.Components.tbButton
        Me.btnCopyAndReplace = New Welmero.Components.tbButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_close = New Welmero.Components.tbButton
        Me.cbxUnPrompt = New System.Windows.Forms.CheckBox
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BindingForm = Nothing
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(397, 385)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCancel.Selectable = True
        Me.btnCancel.Size = New System.Drawing.Size(68, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.tbAdriftIconWhenHover = False
        Me.btnCancel.tbAutoSize = False
        Me.btnCancel.tbAutoSizeEx = False
        Me.btnCancel.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle1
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
        Me.btnCancel.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnCancel.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCancel.tbShowToolTipOnButton = False
        Me.btnCancel.tbSplit = "-"
        Me.btnCancel.tbText = "btnCancel"
        Me.btnCancel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.tbTextColor = System.Drawing.Color.White
        Me.btnCancel.tbTextColorDisable = System.Drawing.Color.White
        Me.btnCancel.tbTextColorDown = System.Drawing.Color.White
        Me.btnCancel.tbTextColorHover = System.Drawing.Color.White
        Me.btnCancel.tbTextEnable = False
        Me.btnCancel.tbTextFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.tbToolTip = ""
        Me.btnCancel.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCancel.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        '
        'btnSkip
        '
        Me.btnSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSkip.BackColor = System.Drawing.Color.Transparent
        Me.btnSkip.BindingForm = Nothing
        Me.btnSkip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSkip.Location = New System.Drawing.Point(314, 385)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnSkip.Selectable = True
        Me.btnSkip.Size = New System.Drawing.Size(77, 25)
        Me.btnSkip.TabIndex = 5
        Me.btnSkip.tbAdriftIconWhenHover = False
        Me.btnSkip.tbAutoSize = False
        Me.btnSkip.tbAutoSizeEx = False
        Me.btnSkip.tbBackgroundImage = Global.My.Resources.Resources.ButtonStyle_Green
        Me.btnSkip.tbBackgroundImageState = Welmero.Components.ImageState.FourState
        Me.btnSkip.tbBadgeNumber = 0
        Me.btnSkip.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnSkip.tbIconHoldPlace = True
        Me.btnSkip.tbIconImage = Nothing
        Me.btnSkip.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSkip.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnSkip.tbIconMore = False
        Me.btnSkip.tbIconMouseDown = Nothing
        Me.btnSkip.tbIconMouseHover = Nothing
        Me.btnSkip.tbIconMouseLeave = Nothing
        Me.btnSkip.tbIconPlaceText = 2
        Me.btnSkip.tbImageDisabled = Nothing
        Me.btnSkip.tbImageMouseDown = Nothing
        Me.btnSkip.tbImageMouseHover = Nothing
        Me.btnSkip.tbImageMouseLeave = Nothing
        Me.btnSkip.tbShadow = True
        Me.btnSkip.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnSkip.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnSkip.tbShowToolTipOnButton = False
        Me.btnSkip.tbSplit = "-"
        Me.btnSkip.tbText = "btnSkip"
        Me.btnSkip.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSkip.tbTextColor = System.Drawing.Color.White
        Me.btnSkip.tbTextColorDisable = System.Drawing.Color.White
        Me.btnSkip.tbTextColorDown = System.Drawing.Color.White
        Me.btnSkip.tbTextColorHover = System.Drawing.Color.White
        Me.btnSkip.tbTextEnable = False
        Me.btnSkip.tbTextFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSkip.tbToolTip = ""
        Me.btnSkip.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnSkip.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.lblPath)
        Me.pnlMain.Controls.Add(Me.btnCopyNew)
        Me.pnlMain.Controls.Add(Me.btnNoCopy)
        Me.pnlMain.Controls.Add(Me.btnCopyAndReplace)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Location = New System.Drawing.Point(1, 35)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(481, 348)
        Me.pnlMain.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Adaption
        Me.pnlMain.TabIndex = 4
        Me.pnlMain.tbBackgroundImage = Global.My.Resources.Resources.ContainerBackground
        Me.pnlMain.tbShowWatermark = False
        Me.pnlMain.tbSplit = "-"
        Me.pnlMain.tbWatermark = Nothing
        Me.pnlMain.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlMain.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblPath
        '
        Me.lblPath.AutoEllipsis = True
        Me.lblPath.Location = New System.Drawing.Point(41, 320)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(402, 12)
        Me.lblPath.TabIndex = 8
        Me.lblPath.tbAdriftWhenHover = False
        Me.lblPath.tbAutoEllipsis = True
        Me.lblPath.tbAutoSize = False
        Me.lblPath.tbHideImage = False
        Me.lblPath.tbIconImage = Nothing
        Me.lblPath.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPath.tbIconPlaceText = 5
        Me.lblPath.tbShadow = False
        Me.lblPath.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblPath.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblPath.tbShowScrolling = False
        Me.lblPath.Text = "lblPath"
        '
        'btnCopyNew
        '
        Me.btnCopyNew.BackColor = System.Drawing.Color.Transparent
        Me.btnCopyNew.BindingForm = Nothing
        Me.btnCopyNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.btnCopyNew.Location = New System.Drawing.Point(43, 239)
        Me.btnCopyNew.Name = "btnCopyNew"
        Me.btnCopyNew.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCopyNew.Selectable = True
        Me.btnCopyNew.Size = New System.Drawing.Size(392, 69)
        Me.btnCopyNew.TabIndex = 7
        Me.btnCopyNew.tbAdriftIconWhenHover = False
        Me.btnCopyNew.tbAutoSize = False
        Me.btnCopyNew.tbAutoSizeEx = False
        Me.btnCopyNew.tbBackgroundImage = Global.My.Resources.Resources.file_copy_button
        Me.btnCopyNew.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnCopyNew.tbBadgeNumber = 0
        Me.btnCopyNew.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCopyNew.tbIconHoldPlace = True
        Me.btnCopyNew.tbIconImage = Global.My.Resources.Resources.file_arrow
        Me.btnCopyNew.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopyNew.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCopyNew.tbIconMore = False
        Me.btnCopyNew.tbIconMouseDown = Nothing
        Me.btnCopyNew.tbIconMouseHover = Nothing
        Me.btnCopyNew.tbIconMouseLeave = Global.My.Resources.Resources.file_arrow
        Me.btnCopyNew.tbIconPlaceText = 2
        Me.btnCopyNew.tbImageDisabled = Nothing
        Me.btnCopyNew.tbImageMouseDown = Nothing
        Me.btnCopyNew.tbImageMouseHover = Nothing
        Me.btnCopyNew.tbImageMouseLeave = Nothing
        Me.btnCopyNew.tbShadow = False
        Me.btnCopyNew.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCopyNew.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCopyNew.tbShowToolTipOnButton = True
        Me.btnCopyNew.tbSplit = "-"
        Me.btnCopyNew.tbText = "Copy"
        Me.btnCopyNew.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopyNew.tbTextColor = System.Drawing.Color.MidnightBlue
        Me.btnCopyNew.tbTextColorDisable = System.Drawing.Color.MidnightBlue
        Me.btnCopyNew.tbTextColorDown = System.Drawing.Color.MidnightBlue
        Me.btnCopyNew.tbTextColorHover = System.Drawing.Color.MidnightBlue
        Me.btnCopyNew.tbTextEnable = False
        Me.btnCopyNew.tbTextFont = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.btnCopyNew.tbToolTip = ""
        Me.btnCopyNew.tbToolTipColor = System.Drawing.Color.MidnightBlue
        Me.btnCopyNew.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        '
        'btnNoCopy
        '
        Me.btnNoCopy.BackColor = System.Drawing.Color.Transparent
        Me.btnNoCopy.BindingForm = Nothing
        Me.btnNoCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.btnNoCopy.Location = New System.Drawing.Point(43, 155)
        Me.btnNoCopy.Name = "btnNoCopy"
        Me.btnNoCopy.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnNoCopy.Selectable = True
        Me.btnNoCopy.Size = New System.Drawing.Size(392, 69)
        Me.btnNoCopy.TabIndex = 5
        Me.btnNoCopy.tbAdriftIconWhenHover = False
        Me.btnNoCopy.tbAutoSize = False
        Me.btnNoCopy.tbAutoSizeEx = False
        Me.btnNoCopy.tbBackgroundImage = Global.My.Resources.Resources.file_copy_button
        Me.btnNoCopy.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnNoCopy.tbBadgeNumber = 0
        Me.btnNoCopy.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnNoCopy.tbIconHoldPlace = True
        Me.btnNoCopy.tbIconImage = Global.My.Resources.Resources.file_arrow
        Me.btnNoCopy.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNoCopy.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnNoCopy.tbIconMore = False
        Me.btnNoCopy.tbIconMouseDown = Nothing
        Me.btnNoCopy.tbIconMouseHover = Nothing
        Me.btnNoCopy.tbIconMouseLeave = Global.My.Resources.Resources.file_arrow
        Me.btnNoCopy.tbIconPlaceText = 2
        Me.btnNoCopy.tbImageDisabled = Nothing
        Me.btnNoCopy.tbImageMouseDown = Nothing
        Me.btnNoCopy.tbImageMouseHover = Nothing
        Me.btnNoCopy.tbImageMouseLeave = Nothing
        Me.btnNoCopy.tbShadow = False
        Me.btnNoCopy.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnNoCopy.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnNoCopy.tbShowToolTipOnButton = True
        Me.btnNoCopy.tbSplit = "-"
        Me.btnNoCopy.tbText = "No File"
        Me.btnNoCopy.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNoCopy.tbTextColor = System.Drawing.Color.MidnightBlue
        Me.btnNoCopy.tbTextColorDisable = System.Drawing.Color.MidnightBlue
        Me.btnNoCopy.tbTextColorDown = System.Drawing.Color.MidnightBlue
        Me.btnNoCopy.tbTextColorHover = System.Drawing.Color.MidnightBlue
        Me.btnNoCopy.tbTextEnable = False
        Me.btnNoCopy.tbTextFont = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.btnNoCopy.tbToolTip = "No File"
        Me.btnNoCopy.tbToolTipColor = System.Drawing.Color.MidnightBlue
        Me.btnNoCopy.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        '
        'btnCopyAndReplace
        '
        Me.btnCopyAndReplace.BackColor = System.Drawing.Color.Transparent
        Me.btnCopyAndReplace.BindingForm = Nothing
        Me.btnCopyAndReplace.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.btnCopyAndReplace.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.btnCopyAndReplace.Location = New System.Drawing.Point(43, 71)
        Me.btnCopyAndReplace.Name = "btnCopyAndReplace"
        Me.btnCopyAndReplace.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btnCopyAndReplace.Selectable = True
        Me.btnCopyAndReplace.Size = New System.Drawing.Size(392, 69)
        Me.btnCopyAndReplace.TabIndex = 3
        Me.btnCopyAndReplace.tbAdriftIconWhenHover = False
        Me.btnCopyAndReplace.tbAutoSize = False
        Me.btnCopyAndReplace.tbAutoSizeEx = False
        Me.btnCopyAndReplace.tbBackgroundImage = Global.My.Resources.Resources.file_copy_button
        Me.btnCopyAndReplace.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
        Me.btnCopyAndReplace.tbBadgeNumber = 0
        Me.btnCopyAndReplace.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCopyAndReplace.tbIconHoldPlace = True
        Me.btnCopyAndReplace.tbIconImage = Global.My.Resources.Resources.file_arrow
        Me.btnCopyAndReplace.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopyAndReplace.tbIconImageState = Welmero.Components.ImageState.OneState
        Me.btnCopyAndReplace.tbIconMore = False
        Me.btnCopyAndReplace.tbIconMouseDown = Nothing
        Me.btnCopyAndReplace.tbIconMouseHover = Nothing
        Me.btnCopyAndReplace.tbIconMouseLeave = Global.My.Resources.Resources.file_arrow
        Me.btnCopyAndReplace.tbIconPlaceText = 2
        Me.btnCopyAndReplace.tbImageDisabled = Nothing
        Me.btnCopyAndReplace.tbImageMouseDown = Nothing
        Me.btnCopyAndReplace.tbImageMouseHover = Nothing
        Me.btnCopyAndReplace.tbImageMouseLeave = Nothing
        Me.btnCopyAndReplace.tbShadow = False
        Me.btnCopyAndReplace.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnCopyAndReplace.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnCopyAndReplace.tbShowToolTipOnButton = True
        Me.btnCopyAndReplace.tbSplit = "-"
        Me.btnCopyAndReplace.tbText = "Copy(Replace)"
        Me.btnCopyAndReplace.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopyAndReplace.tbTextColor = System.Drawing.Color.MidnightBlue
        Me.btnCopyAndReplace.tbTextColorDisable = System.Drawing.Color.MidnightBlue
        Me.btnCopyAndReplace.tbTextColorDown = System.Drawing.Color.MidnightBlue
        Me.btnCopyAndReplace.tbTextColorHover = System.Drawing.Color.MidnightBlue
        Me.btnCopyAndReplace.tbTextEnable = False
        Me.btnCopyAndReplace.tbTextFont = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.btnCopyAndReplace.tbToolTip = "Copy(Replace)"
        Me.btnCopyAndReplace.tbToolTipColor = System.Drawing.Color.MidnightBlue
        Me.btnCopyAndReplace.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = ""
        Me.Label2.Text = "Does the following path already exist?"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(22, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "This folder already exist"
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_close.AutoSize = True
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.BindingForm = Nothing
        Me.btn_close.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.Location = New System.Drawing.Point(459, 0)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.btn_close.Selectable = True
        Me.btn_close.Size = New System.Drawing.Size(24, 24)
        Me.btn_close.TabIndex = 7
        Me.btn_close.TabStop = False
        Me.btn_close.tbAdriftIconWhenHover = False
        Me.btn_close.tbAutoSize = True
        Me.btn_close.tbAutoSizeEx = False
        Me.btn_close.tbBackgroundImage = Global.My.Resources.Resources.btn_close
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
        Me.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btn_close.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btn_close.tbShowToolTipOnButton = False
        Me.btn_close.tbSplit = "-"
        Me.btn_close.tbText = ""
        Me.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_close.tbTextColor = System.Drawing.Color.White
        Me.btn_close.tbTextColorDisable = System.Drawing.Color.White
        Me.btn_close.tbTextColorDown = System.Drawing.Color.White
        Me.btn_close.tbTextColorHover = System.Drawing.Color.White
        Me.btn_close.tbTextEnable = False
        Me.btn_close.tbTextFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_close.tbToolTip = ""
        Me.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btn_close.tbToolTipFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        '
        'cbxUnPrompt
        '
        Me.cbxUnPrompt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbxUnPrompt.BackColor = System.Drawing.Color.Transparent
        Me.cbxUnPrompt.ForeColor = System.Drawing.Color.White
        Me.cbxUnPrompt.Location = New System.Drawing.Point(12, 389)
        Me.cbxUnPrompt.Name = "cbxUnPrompt"
        Me.cbxUnPrompt.Size = New System.Drawing.Size(278, 16)
        Me.cbxUnPrompt.TabIndex = 8
        Me.cbxUnPrompt.Text = "cbxUnPrompt"
        Me.cbxUnPrompt.UseVisualStyleBackColor = False
        '
        'MessageForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 413)
        Me.Controls.Add(Me.cbxUnPrompt)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btn_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(45, 140)
        Me.Name = "MessageForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tbShowTitleOnForm = True
        Me.tbShowWatermark = True
        Me.Text = "MessageForm"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnSkip As Welmero.Components.tbButton
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents cbxUnPrompt As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCopyAndReplace As Welmero.Components.tbButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCopyNew As Welmero.Components.tbButton
    Friend WithEvents btnNoCopy As Welmero.Components.tbButton
    Friend WithEvents lblPath As Welmero.Components.tbLabel
End Class
End Namespace
