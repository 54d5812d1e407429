Imports Welmero.Components
Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocalDownloadedForm
    Inherits tbBaseGuiForm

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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnl_Container As Components.tbPanel
    Friend WithEvents pnlDownloadedList As Components.tbPanel
    Friend WithEvents lblDownloadedTitle As System.Windows.Forms.Label
    Private WithEvents btnOpenVideo As Components.tbButton
    Private WithEvents btnOpenWallpaper As Components.tbButton
    Private WithEvents btnOpenRingtone As Components.tbButton
    Private WithEvents btnOpenMusic As Components.tbButton
    Private WithEvents btnOpenSoft As Components.tbButton
    Friend WithEvents bgGetFilesCount As System.ComponentModel.BackgroundWorker

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnl_Container = New Welmero.Components.tbPanel()
        Me.pnlDownloadedList = New Welmero.Components.tbPanel()
        Me.btnOpenVideo = New Welmero.Components.tbButton()
        Me.btnOpenWallpaper = New Welmero.Components.tbButton()
        Me.btnOpenRingtone = New Welmero.Components.tbButton()
        Me.btnOpenMusic = New Welmero.Components.tbButton()
        Me.btnOpenSoft = New Welmero.Components.tbButton()
        Me.lblDownloadedTitle = New System.Windows.Forms.Label()
        Me.bgGetFilesCount = New System.ComponentModel.BackgroundWorker()
        Me.pnl_Container.SuspendLayout()
        Me.pnlDownloadedList.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl_Container
        '
        Me.pnl_Container.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_Container.AutoScroll = True
        Me.pnl_Container.AutoScrollMinSize = New System.Drawing.Size(700, 400)
        Me.pnl_Container.BackColor = System.Drawing.Color.White
        Me.pnl_Container.Controls.Add(Me.pnlDownloadedList)
        Me.pnl_Container.Location = New System.Drawing.Point(0, 27)
        Me.pnl_Container.Margin = New System.Windows.Forms.Padding(0)
        Me.pnl_Container.Name = "pnl_Container"
        Me.pnl_Container.Size = New System.Drawing.Size(719, 560)
        Me.pnl_Container.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
        Me.pnl_Container.TabIndex = 37
        Me.pnl_Container.tbBackgroundImage = Nothing
        Me.pnl_Container.tbShowWatermark = False
        Me.pnl_Container.tbSplit = "split.jpg"
        Me.pnl_Container.tbWatermark = Nothing
        Me.pnl_Container.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnl_Container.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'pnlDownloadedList
        '
        Me.pnlDownloadedList.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlDownloadedList.BackColor = System.Drawing.Color.White
        Me.pnlDownloadedList.Controls.Add(Me.btnOpenVideo)
        Me.pnlDownloadedList.Controls.Add(Me.btnOpenWallpaper)
        Me.pnlDownloadedList.Controls.Add(Me.btnOpenRingtone)
        Me.pnlDownloadedList.Controls.Add(Me.btnOpenMusic)
        Me.pnlDownloadedList.Controls.Add(Me.btnOpenSoft)
        Me.pnlDownloadedList.Controls.Add(Me.lblDownloadedTitle)
        Me.pnlDownloadedList.Location = New System.Drawing.Point(5, 77)
        Me.pnlDownloadedList.Name = "pnlDownloadedList"
        Me.pnlDownloadedList.Size = New System.Drawing.Size(709, 406)
        Me.pnlDownloadedList.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Stretch
        Me.pnlDownloadedList.TabIndex = 19
        Me.pnlDownloadedList.tbBackgroundImage = Nothing
        Me.pnlDownloadedList.tbShowWatermark = False
        Me.pnlDownloadedList.tbSplit = "split.jpg"
        Me.pnlDownloadedList.tbWatermark = Nothing
        Me.pnlDownloadedList.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlDownloadedList.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'btnOpenVideo
        '
        Me.btnOpenVideo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenVideo.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenVideo.BindingForm = Nothing
        Me.btnOpenVideo.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenVideo.Location = New System.Drawing.Point(250, 242)
        Me.btnOpenVideo.Name = "btnOpenVideo"
        Me.btnOpenVideo.Padding = New System.Windows.Forms.Padding(30, 15, 5, 2)
        Me.btnOpenVideo.Selectable = True
        Me.btnOpenVideo.Size = New System.Drawing.Size(209, 103)
        Me.btnOpenVideo.TabIndex = 30
        Me.btnOpenVideo.tbAdriftIconWhenHover = False
        Me.btnOpenVideo.tbAutoSize = False
        Me.btnOpenVideo.tbAutoSizeEx = False
        Me.btnOpenVideo.tbBackgroundImage = Nothing
        Me.btnOpenVideo.tbBackgroundImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenVideo.tbBadgeNumber = 0
        Me.btnOpenVideo.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenVideo.tbIconHoldPlace = True
        Me.btnOpenVideo.tbIconImage = My.Resources.Resources.Download_Video_Icon_2
        Me.btnOpenVideo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenVideo.tbIconImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenVideo.tbIconMore = False
        Me.btnOpenVideo.tbIconMouseDown = Nothing
        Me.btnOpenVideo.tbIconMouseHover = Nothing
        Me.btnOpenVideo.tbIconMouseLeave = My.Resources.Resources.Download_Video_Icon_2
        Me.btnOpenVideo.tbIconPlaceText = 8
        Me.btnOpenVideo.tbImageDisabled = Nothing
        Me.btnOpenVideo.tbImageMouseDown = My.Resources.Resources.Download_btn_Down
        Me.btnOpenVideo.tbImageMouseHover = My.Resources.Resources.Download_btn_Hove
        Me.btnOpenVideo.tbImageMouseLeave = My.Resources.Resources.Download_btn_Normal
        Me.btnOpenVideo.tbShadow = False
        Me.btnOpenVideo.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenVideo.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenVideo.tbShowToolTipOnButton = True
        Me.btnOpenVideo.tbSplit = "split1.png"
        Me.btnOpenVideo.tbText = "我的视频"
        Me.btnOpenVideo.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenVideo.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenVideo.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenVideo.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenVideo.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenVideo.tbTextEnable = False
        Me.btnOpenVideo.tbTextFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenVideo.tbToolTip = "请耐心等候列表的加载"
        Me.btnOpenVideo.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenVideo.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnOpenVideo.Visible = False
        '
        'btnOpenWallpaper
        '
        Me.btnOpenWallpaper.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenWallpaper.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenWallpaper.BindingForm = Nothing
        Me.btnOpenWallpaper.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenWallpaper.Location = New System.Drawing.Point(488, 90)
        Me.btnOpenWallpaper.Name = "btnOpenWallpaper"
        Me.btnOpenWallpaper.Padding = New System.Windows.Forms.Padding(30, 15, 5, 2)
        Me.btnOpenWallpaper.Selectable = True
        Me.btnOpenWallpaper.Size = New System.Drawing.Size(209, 103)
        Me.btnOpenWallpaper.TabIndex = 29
        Me.btnOpenWallpaper.tbAdriftIconWhenHover = False
        Me.btnOpenWallpaper.tbAutoSize = False
        Me.btnOpenWallpaper.tbAutoSizeEx = False
        Me.btnOpenWallpaper.tbBackgroundImage = Nothing
        Me.btnOpenWallpaper.tbBackgroundImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenWallpaper.tbBadgeNumber = 0
        Me.btnOpenWallpaper.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenWallpaper.tbIconHoldPlace = True
        Me.btnOpenWallpaper.tbIconImage = My.Resources.Resources.Download_Wallpaper_Icon_2
        Me.btnOpenWallpaper.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenWallpaper.tbIconImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenWallpaper.tbIconMore = False
        Me.btnOpenWallpaper.tbIconMouseDown = Nothing
        Me.btnOpenWallpaper.tbIconMouseHover = Nothing
        Me.btnOpenWallpaper.tbIconMouseLeave = My.Resources.Resources.Download_Wallpaper_Icon_2
        Me.btnOpenWallpaper.tbIconPlaceText = 8
        Me.btnOpenWallpaper.tbImageDisabled = Nothing
        Me.btnOpenWallpaper.tbImageMouseDown = My.Resources.Resources.Download_btn_Down
        Me.btnOpenWallpaper.tbImageMouseHover = My.Resources.Resources.Download_btn_Hove
        Me.btnOpenWallpaper.tbImageMouseLeave = My.Resources.Resources.Download_btn_Normal
        Me.btnOpenWallpaper.tbShadow = False
        Me.btnOpenWallpaper.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenWallpaper.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenWallpaper.tbShowToolTipOnButton = True
        Me.btnOpenWallpaper.tbSplit = "split1.png"
        Me.btnOpenWallpaper.tbText = "我的壁纸"
        Me.btnOpenWallpaper.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenWallpaper.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenWallpaper.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenWallpaper.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenWallpaper.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenWallpaper.tbTextEnable = False
        Me.btnOpenWallpaper.tbTextFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenWallpaper.tbToolTip = "请耐心等候列表的加载"
        Me.btnOpenWallpaper.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenWallpaper.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'btnOpenRingtone
        '
        Me.btnOpenRingtone.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenRingtone.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenRingtone.BindingForm = Nothing
        Me.btnOpenRingtone.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenRingtone.Location = New System.Drawing.Point(12, 242)
        Me.btnOpenRingtone.Name = "btnOpenRingtone"
        Me.btnOpenRingtone.Padding = New System.Windows.Forms.Padding(30, 15, 5, 2)
        Me.btnOpenRingtone.Selectable = True
        Me.btnOpenRingtone.Size = New System.Drawing.Size(209, 103)
        Me.btnOpenRingtone.TabIndex = 28
        Me.btnOpenRingtone.tbAdriftIconWhenHover = False
        Me.btnOpenRingtone.tbAutoSize = False
        Me.btnOpenRingtone.tbAutoSizeEx = False
        Me.btnOpenRingtone.tbBackgroundImage = Nothing
        Me.btnOpenRingtone.tbBackgroundImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenRingtone.tbBadgeNumber = 0
        Me.btnOpenRingtone.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenRingtone.tbIconHoldPlace = True
        Me.btnOpenRingtone.tbIconImage = My.Resources.Resources.Download_Ringtone_Icon_2
        Me.btnOpenRingtone.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenRingtone.tbIconImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenRingtone.tbIconMore = False
        Me.btnOpenRingtone.tbIconMouseDown = Nothing
        Me.btnOpenRingtone.tbIconMouseHover = Nothing
        Me.btnOpenRingtone.tbIconMouseLeave = My.Resources.Resources.Download_Ringtone_Icon_2
        Me.btnOpenRingtone.tbIconPlaceText = 8
        Me.btnOpenRingtone.tbImageDisabled = Nothing
        Me.btnOpenRingtone.tbImageMouseDown = My.Resources.Resources.Download_btn_Down
        Me.btnOpenRingtone.tbImageMouseHover = My.Resources.Resources.Download_btn_Hove
        Me.btnOpenRingtone.tbImageMouseLeave = My.Resources.Resources.Download_btn_Normal
        Me.btnOpenRingtone.tbShadow = False
        Me.btnOpenRingtone.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenRingtone.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenRingtone.tbShowToolTipOnButton = True
        Me.btnOpenRingtone.tbSplit = "split1.png"
        Me.btnOpenRingtone.tbText = "我的铃声"
        Me.btnOpenRingtone.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenRingtone.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenRingtone.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenRingtone.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenRingtone.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenRingtone.tbTextEnable = False
        Me.btnOpenRingtone.tbTextFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenRingtone.tbToolTip = "请耐心等候列表的加载"
        Me.btnOpenRingtone.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenRingtone.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'btnOpenMusic
        '
        Me.btnOpenMusic.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenMusic.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenMusic.BindingForm = Nothing
        Me.btnOpenMusic.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenMusic.Location = New System.Drawing.Point(12, 90)
        Me.btnOpenMusic.Name = "btnOpenMusic"
        Me.btnOpenMusic.Padding = New System.Windows.Forms.Padding(30, 15, 5, 2)
        Me.btnOpenMusic.Selectable = True
        Me.btnOpenMusic.Size = New System.Drawing.Size(209, 103)
        Me.btnOpenMusic.TabIndex = 27
        Me.btnOpenMusic.tbAdriftIconWhenHover = False
        Me.btnOpenMusic.tbAutoSize = False
        Me.btnOpenMusic.tbAutoSizeEx = False
        Me.btnOpenMusic.tbBackgroundImage = Nothing
        Me.btnOpenMusic.tbBackgroundImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenMusic.tbBadgeNumber = 0
        Me.btnOpenMusic.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenMusic.tbIconHoldPlace = True
        Me.btnOpenMusic.tbIconImage = My.Resources.Resources.Download_Music_Icon_2
        Me.btnOpenMusic.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenMusic.tbIconImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenMusic.tbIconMore = False
        Me.btnOpenMusic.tbIconMouseDown = Nothing
        Me.btnOpenMusic.tbIconMouseHover = Nothing
        Me.btnOpenMusic.tbIconMouseLeave = My.Resources.Resources.Download_Music_Icon_2
        Me.btnOpenMusic.tbIconPlaceText = 8
        Me.btnOpenMusic.tbImageDisabled = Nothing
        Me.btnOpenMusic.tbImageMouseDown = My.Resources.Resources.Download_btn_Down
        Me.btnOpenMusic.tbImageMouseHover = My.Resources.Resources.Download_btn_Hove
        Me.btnOpenMusic.tbImageMouseLeave = My.Resources.Resources.Download_btn_Normal
        Me.btnOpenMusic.tbShadow = False
        Me.btnOpenMusic.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenMusic.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenMusic.tbShowToolTipOnButton = True
        Me.btnOpenMusic.tbSplit = "split1.png"
        Me.btnOpenMusic.tbText = "我的音乐"
        Me.btnOpenMusic.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenMusic.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenMusic.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenMusic.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenMusic.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenMusic.tbTextEnable = False
        Me.btnOpenMusic.tbTextFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenMusic.tbToolTip = "请耐心等候列表的加载"
        Me.btnOpenMusic.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenMusic.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'btnOpenSoft
        '
        Me.btnOpenSoft.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenSoft.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenSoft.BindingForm = Nothing
        Me.btnOpenSoft.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenSoft.Location = New System.Drawing.Point(250, 90)
        Me.btnOpenSoft.Name = "btnOpenSoft"
        Me.btnOpenSoft.Padding = New System.Windows.Forms.Padding(30, 15, 5, 2)
        Me.btnOpenSoft.Selectable = True
        Me.btnOpenSoft.Size = New System.Drawing.Size(209, 103)
        Me.btnOpenSoft.TabIndex = 26
        Me.btnOpenSoft.tbAdriftIconWhenHover = False
        Me.btnOpenSoft.tbAutoSize = False
        Me.btnOpenSoft.tbAutoSizeEx = False
        Me.btnOpenSoft.tbBackgroundImage = Nothing
        Me.btnOpenSoft.tbBackgroundImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenSoft.tbBadgeNumber = 0
        Me.btnOpenSoft.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnOpenSoft.tbIconHoldPlace = True
        Me.btnOpenSoft.tbIconImage = My.Resources.Resources.Download_Soft_Icon_2
        Me.btnOpenSoft.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenSoft.tbIconImageState = Welmero.Components.ImageState.Disabled
        Me.btnOpenSoft.tbIconMore = False
        Me.btnOpenSoft.tbIconMouseDown = Nothing
        Me.btnOpenSoft.tbIconMouseHover = Nothing
        Me.btnOpenSoft.tbIconMouseLeave = My.Resources.Resources.Download_Soft_Icon_2
        Me.btnOpenSoft.tbIconPlaceText = 8
        Me.btnOpenSoft.tbImageDisabled = Nothing
        Me.btnOpenSoft.tbImageMouseDown = My.Resources.Resources.Download_btn_Down
        Me.btnOpenSoft.tbImageMouseHover = My.Resources.Resources.Download_btn_Hove
        Me.btnOpenSoft.tbImageMouseLeave = My.Resources.Resources.Download_btn_Normal
        Me.btnOpenSoft.tbShadow = False
        Me.btnOpenSoft.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.btnOpenSoft.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.btnOpenSoft.tbShowToolTipOnButton = True
        Me.btnOpenSoft.tbSplit = "split1.png"
        Me.btnOpenSoft.tbText = "我的软件"
        Me.btnOpenSoft.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenSoft.tbTextColor = System.Drawing.Color.Black
        Me.btnOpenSoft.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnOpenSoft.tbTextColorDown = System.Drawing.Color.Black
        Me.btnOpenSoft.tbTextColorHover = System.Drawing.Color.Black
        Me.btnOpenSoft.tbTextEnable = False
        Me.btnOpenSoft.tbTextFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOpenSoft.tbToolTip = "请耐心等候列表的加载"
        Me.btnOpenSoft.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnOpenSoft.tbToolTipFont = New System.Drawing.Font("Tahoma", 9.0!)
        '
        'lblDownloadedTitle
        '
        Me.lblDownloadedTitle.AutoSize = True
        Me.lblDownloadedTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblDownloadedTitle.Location = New System.Drawing.Point(9, 32)
        Me.lblDownloadedTitle.Name = "lblDownloadedTitle"
        Me.lblDownloadedTitle.Size = New System.Drawing.Size(41, 12)
        Me.lblDownloadedTitle.TabIndex = 25
        Me.lblDownloadedTitle.Text = "Label2"
        '
        'bgGetFilesCount
        '
        '
        'LocalDownloadedForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(719, 587)
        Me.Controls.Add(Me.pnl_Container)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(6, 30)
        Me.Name = "LocalDownloadedForm"
        Me.tbGuiBackground = My.Resources.Resources.form_bg_sub
        Me.tbSplit = "split.jpg"
        Me.Text = "应用已安装        共安装0个软件，剩余空间0.000GB/0.000GB可用"
        Me.pnl_Container.ResumeLayout(False)
        Me.pnlDownloadedList.ResumeLayout(False)
        Me.pnlDownloadedList.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
