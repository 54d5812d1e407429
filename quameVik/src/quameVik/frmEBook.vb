Imports System.Windows.Forms.ListView
Imports Welmero.Components
Imports quameVik.Android
Imports Welmero.CoreFoundation
Imports quameVik.DeviceModels
Imports System.Web


Namespace quameVik
''' <summary>
''' A form that shows a device's book list, or a panel offering to get the reader app when no books
''' exist. A click on either get control runs DoInstalliBooks, which starts a package reload. The
''' matching reload callback runs OnGuideDownload, which installs a local package or starts a
''' download. Download and install events come back on helper threads, are filtered by mPackageGuid
''' and end in ShowProgress. The shared mCancel flag is set elsewhere; each handler that honours it
''' also resets it.
''' </summary>
Public Class frmEBook

#Region "全局对象定义"
    ''' <summary>
    ''' Taken from CoreUpdateHelper.Instance in InitDownload. OnGuideDownload uses it to start a
    ''' download when no local package is found. It also raises the check-error and combining events
    ''' handled below.
    ''' </summary>
    Private mCoreUpdateHelper As CoreUpdateHelper
    ''' <summary>
    ''' Stays Nothing until the first InitDownload call. BeforeFormClose treats a non-null value as
    ''' proof that the handlers were attached.
    ''' </summary>
    Private mDownload As MultiThreadDownload
    ''' <summary>
    ''' Bound in InitDownload to the mDevice of that moment. It installs local packages and reports
    ''' progress through InstallEventHandler to OnInstall.
    ''' </summary>
    Private mInstallHelper As iPhoneInstallHelper
    ''' <summary>
    ''' The plugin's package reader. Its Load call starts each run, and its PackageReloadCompleted
    ''' event resumes it in OnPackageLoadCompleted.
    ''' </summary>
    Private mPackageReader As ApplePackageReader

    ''' <summary>
    ''' ItemId of the package this form follows. OnGuideDownload sets it before starting work. It is
    ''' cleared to "" on install Succeed or AllInstallCompleted, so later events for that item no
    ''' longer match the filters in OnTaskExist, OnDownloadProgress and OnInstall.
    ''' </summary>
    Dim mPackageGuid As String
#End Region

#Region "初始化控件相关"
    ''' <summary>
    ''' 初始化控件布局及外观
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeComponent2()
        Me.pnliBooks = New Welmero.Components.tbPanel
        Me.lblGetIBooks = New System.Windows.Forms.Label
        Me.lblBooksDescription = New Welmero.Components.tbLabel
        Me.lblBooksTitle = New Welmero.Components.tbLabel
        Me.btnCheckEBooks = New Welmero.Components.tbButton
        Me.btnGetIBooks = New Welmero.Components.tbButton
        Me.lblMessage = New System.Windows.Forms.Label
        Me.lblBook = New System.Windows.Forms.Label
        Me.PicIBooks = New System.Windows.Forms.PictureBox
        Me.TbButton1 = New Welmero.Components.tbButton
        Me.pnliBooks.SuspendLayout()
        Me.lblGetIBooks.SuspendLayout()
        Me.lblBooksDescription.SuspendLayout()
        Me.lblBooksTitle.SuspendLayout()
        Me.btnCheckEBooks.SuspendLayout()
        Me.btnGetIBooks.SuspendLayout()
        Me.lblMessage.SuspendLayout()
        Me.lblBook.SuspendLayout()
        Me.PicIBooks.SuspendLayout()
        '
        'pnliBooks
        '
        Me.pnlRight.Controls.Add(Me.pnliBooks, 0, 1)
        Me.pnliBooks.Controls.Add(Me.lblGetIBooks)
        Me.pnliBooks.Controls.Add(Me.lblBooksDescription)
        Me.pnliBooks.Controls.Add(Me.lblBooksTitle)
        Me.pnliBooks.Controls.Add(Me.btnCheckEBooks)
        Me.pnliBooks.Controls.Add(Me.btnGetIBooks)
        Me.pnliBooks.Controls.Add(Me.lblMessage)
        Me.pnliBooks.Controls.Add(Me.lblBook)
        Me.pnliBooks.Controls.Add(Me.PicIBooks)
        Me.pnliBooks.Controls.Add(Me.TbButton1)
        '
        'TbButton1
        '
        Me.TbButton1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TbButton1.BackColor = System.Drawing.Color.Transparent
        Me.TbButton1.BindingForm = Nothing
        Me.TbButton1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TbButton1.Location = New System.Drawing.Point(10, 152)
        Me.TbButton1.Name = "TbButton1"
        Me.TbButton1.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.TbButton1.Selectable = True
        Me.TbButton1.Size = New System.Drawing.Size(165, 2)
        Me.TbButton1.TabIndex = 43
        Me.TbButton1.tbAdriftIconWhenHover = False
        Me.TbButton1.tbAutoSize = False
        Me.TbButton1.tbAutoSizeEx = False
        Me.TbButton1.tbBackgroundImage = My.Resources.welcome_btn_split
        Me.TbButton1.tbBackgroundImageState = ImageState.OneState
        Me.TbButton1.tbBadgeNumber = 0
        Me.TbButton1.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.TbButton1.tbEndEllipsis = False
        Me.TbButton1.tbIconHoldPlace = True
        Me.TbButton1.tbIconImage = Nothing
        Me.TbButton1.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TbButton1.tbIconImageState = ImageState.OneState
        Me.TbButton1.tbIconMore = False
        Me.TbButton1.tbIconMouseDown = Nothing
        Me.TbButton1.tbIconMouseHover = Nothing
        Me.TbButton1.tbIconMouseLeave = Nothing
        Me.TbButton1.tbIconPlaceText = 2
        Me.TbButton1.tbIconReadOnly = Nothing
        Me.TbButton1.tbImageMouseDown = Nothing
        Me.TbButton1.tbImageMouseHover = Nothing
        Me.TbButton1.tbImageMouseLeave = Nothing
        Me.TbButton1.tbReadOnly = False
        Me.TbButton1.tbShadow = False
        Me.TbButton1.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.TbButton1.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.TbButton1.tbShowToolTipOnButton = False
        Me.TbButton1.tbSplit = "0,0,0,0"
        Me.TbButton1.tbText = ""
        Me.TbButton1.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TbButton1.tbTextColor = System.Drawing.Color.White
        Me.TbButton1.tbTextColorDisable = System.Drawing.Color.White
        Me.TbButton1.tbTextColorDown = System.Drawing.Color.White
        Me.TbButton1.tbTextColorHover = System.Drawing.Color.White
        Me.TbButton1.tbTextMouseDownPlace = 0
        Me.TbButton1.tbToolTip = ""
        Me.TbButton1.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.TbButton1.tbToolTipFont = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TbButton1.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnliBooks
        '
        Me.pnliBooks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnliBooks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnliBooks.Controls.Add(Me.lblGetIBooks)
        Me.pnliBooks.Controls.Add(Me.lblBooksDescription)
        Me.pnliBooks.Controls.Add(Me.lblBooksTitle)
        Me.pnliBooks.Controls.Add(Me.btnCheckEBooks)
        Me.pnliBooks.Controls.Add(Me.btnGetIBooks)
        Me.pnliBooks.Controls.Add(Me.lblMessage)
        Me.pnliBooks.Controls.Add(Me.lblBook)
        Me.pnliBooks.Controls.Add(Me.PicIBooks)
        Me.pnliBooks.Location = New System.Drawing.Point(0, 0)
        Me.pnliBooks.Name = "pnliBooks"
        Me.pnliBooks.Size = New System.Drawing.Size(571, 495)
        Me.pnliBooks.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage
        Me.pnliBooks.TabIndex = 0
        Me.pnliBooks.tbBackgroundImage = Nothing
        Me.pnliBooks.tbShowWatermark = False
        Me.pnliBooks.tbSplit = "0,0,0,0"
        Me.pnliBooks.tbWatermark = Nothing
        Me.pnliBooks.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnliBooks.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        Me.pnliBooks.Visible = False
        Me.pnliBooks.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.pnliBooks.Margin = New System.Windows.Forms.Padding(0, 0, 0, 0)
        '
        'btnCheckEBooks
        '
        Me.btnCheckEBooks.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCheckEBooks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCheckEBooks.BackColor = System.Drawing.Color.Transparent
        Me.btnCheckEBooks.BindingForm = Nothing
        Me.btnCheckEBooks.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckEBooks.Location = New System.Drawing.Point(176, 300)
        Me.btnCheckEBooks.Name = "btnCheckEBooks"
        Me.btnCheckEBooks.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnCheckEBooks.Selectable = True
        Me.btnCheckEBooks.Size = New System.Drawing.Size(100, 25)
        Me.btnCheckEBooks.TabIndex = 8
        Me.btnCheckEBooks.tbAdriftIconWhenHover = False
        Me.btnCheckEBooks.tbAutoSize = False
        Me.btnCheckEBooks.tbAutoSizeEx = True
        Me.btnCheckEBooks.tbBadgeNumber = 0
        Me.btnCheckEBooks.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnCheckEBooks.tbIconHoldPlace = True
        Me.btnCheckEBooks.tbIconImage = Nothing
        Me.btnCheckEBooks.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCheckEBooks.tbIconImageState = ImageState.OneState
        Me.btnCheckEBooks.tbIconMore = False
        Me.btnCheckEBooks.tbIconMouseDown = Nothing
        Me.btnCheckEBooks.tbIconMouseHover = Nothing
        Me.btnCheckEBooks.tbIconMouseLeave = Nothing
        Me.btnCheckEBooks.tbIconPlaceText = 2
        Me.btnCheckEBooks.tbImageMouseDown = Nothing
        Me.btnCheckEBooks.tbImageMouseHover = Nothing
        Me.btnCheckEBooks.tbImageMouseLeave = Nothing
        Me.btnCheckEBooks.tbShadow = False
        Me.btnCheckEBooks.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.btnCheckEBooks.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnCheckEBooks.tbShowToolTipOnButton = False
        Me.btnCheckEBooks.tbSplit = "0,0,0,0"
        Me.btnCheckEBooks.tbText = ""
        Me.btnCheckEBooks.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCheckEBooks.tbTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.btnCheckEBooks.tbTextColorDisable = System.Drawing.Color.White
        Me.btnCheckEBooks.tbTextColorDown = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.btnCheckEBooks.tbTextColorHover = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCheckEBooks.tbReadOnly = False
        Me.btnCheckEBooks.tbToolTip = ""
        Me.btnCheckEBooks.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnCheckEBooks.tbToolTipFont = New System.Drawing.Font("Segoe UI", 9.0!)
        '
        'lblGetIBooks
        '
        Me.lblGetIBooks.AutoSize = True
        Me.lblGetIBooks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGetIBooks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.lblGetIBooks.Location = New System.Drawing.Point(246, 306)
        Me.lblGetIBooks.Name = "lblGetIBooks"
        Me.lblGetIBooks.Size = New System.Drawing.Size(185, 12)
        Me.lblGetIBooks.TabIndex = 11
        Me.lblGetIBooks.Text = ""
        Me.lblGetIBooks.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblGetIBooks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGetIBooks
        '
        Me.btnGetIBooks.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGetIBooks.BackColor = System.Drawing.Color.Transparent
        Me.btnGetIBooks.BindingForm = Nothing
        Me.btnGetIBooks.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGetIBooks.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnGetIBooks.Location = New System.Drawing.Point(437, 305)
        Me.btnGetIBooks.Name = "btnGetIBooks"
        Me.btnGetIBooks.Padding = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.btnGetIBooks.Selectable = True
        Me.btnGetIBooks.Size = New System.Drawing.Size(12, 12)
        Me.btnGetIBooks.TabIndex = 7
        Me.btnGetIBooks.TabStop = False
        Me.btnGetIBooks.tbAdriftIconWhenHover = False
        Me.btnGetIBooks.tbAutoSize = False
        Me.btnGetIBooks.tbAutoSizeEx = False
        Me.btnGetIBooks.tbBackgroundImage = My.Resources.btn_3_goto
        Me.btnGetIBooks.tbBackgroundImageState = ImageState.ThreeState
        Me.btnGetIBooks.tbBadgeNumber = 0
        Me.btnGetIBooks.tbBadgeNumberOffset = New System.Drawing.Point(0, 0)
        Me.btnGetIBooks.tbIconHoldPlace = True
        Me.btnGetIBooks.tbIconImage = Nothing
        Me.btnGetIBooks.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetIBooks.tbIconImageState = ImageState.OneState
        Me.btnGetIBooks.tbIconMore = False
        Me.btnGetIBooks.tbIconMouseDown = Nothing
        Me.btnGetIBooks.tbIconMouseHover = Nothing
        Me.btnGetIBooks.tbIconMouseLeave = Nothing
        Me.btnGetIBooks.tbIconPlaceText = 2
        Me.btnGetIBooks.tbImageMouseDown = Nothing
        Me.btnGetIBooks.tbImageMouseHover = Nothing
        Me.btnGetIBooks.tbImageMouseLeave = Nothing
        Me.btnGetIBooks.tbShadow = False
        Me.btnGetIBooks.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.btnGetIBooks.tbShadowOffset = New System.Drawing.Point(0, -1)
        Me.btnGetIBooks.tbShowToolTipOnButton = False
        Me.btnGetIBooks.tbSplit = "0,0,0,0"
        Me.btnGetIBooks.tbText = ""
        Me.btnGetIBooks.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGetIBooks.tbTextColor = System.Drawing.Color.Black
        Me.btnGetIBooks.tbTextColorDisable = System.Drawing.Color.Black
        Me.btnGetIBooks.tbTextColorDown = System.Drawing.Color.Black
        Me.btnGetIBooks.tbTextColorHover = System.Drawing.Color.Black
        Me.btnGetIBooks.tbReadOnly = False
        Me.btnGetIBooks.tbToolTip = ""
        Me.btnGetIBooks.tbToolTipColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnGetIBooks.tbToolTipFont = New System.Drawing.Font("Segoe UI", 9.0!)
        '
        'lblBooksDescription
        '
        Me.lblBooksDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBooksDescription.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblBooksDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.lblBooksDescription.Location = New System.Drawing.Point(45, 107)
        Me.lblBooksDescription.Name = "lblBooksDescription"
        Me.lblBooksDescription.Size = New System.Drawing.Size(500, 23)
        Me.lblBooksDescription.TabIndex = 42
        Me.lblBooksDescription.tbAdriftWhenHover = False
        Me.lblBooksDescription.tbAutoEllipsis = False
        Me.lblBooksDescription.tbAutoSize = False
        Me.lblBooksDescription.tbHideImage = False
        Me.lblBooksDescription.tbIconImage = Nothing
        Me.lblBooksDescription.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBooksDescription.tbIconPlaceText = 5
        Me.lblBooksDescription.tbShadow = False
        Me.lblBooksDescription.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblBooksDescription.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblBooksDescription.tbShowScrolling = False
        Me.lblBooksDescription.Text = ""
        '
        'lblBooksTitle
        '
        Me.lblBooksTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBooksTitle.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblBooksTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblBooksTitle.Location = New System.Drawing.Point(45, 46)
        Me.lblBooksTitle.Name = "lblBooksTitle"
        Me.lblBooksTitle.Size = New System.Drawing.Size(381, 46)
        Me.lblBooksTitle.TabIndex = 41
        Me.lblBooksTitle.tbAdriftWhenHover = False
        Me.lblBooksTitle.tbAutoEllipsis = False
        Me.lblBooksTitle.tbAutoSize = False
        Me.lblBooksTitle.tbHideImage = False
        Me.lblBooksTitle.tbIconImage = Nothing
        Me.lblBooksTitle.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBooksTitle.tbIconPlaceText = 5
        Me.lblBooksTitle.tbShadow = False
        Me.lblBooksTitle.tbShadowColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lblBooksTitle.tbShadowOffset = New System.Drawing.Point(1, 1)
        Me.lblBooksTitle.tbShowScrolling = False
        Me.lblBooksTitle.Text = ""
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(176, 267)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(421, 43)
        Me.lblMessage.TabIndex = 2
        Me.lblMessage.Text = ""
        Me.lblMessage.Anchor = System.Windows.Forms.AnchorStyles.Top
        '
        'lblBook
        '
        Me.lblBook.AutoSize = True
        Me.lblBook.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblBook.ForeColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(106, Byte), Integer))
        Me.lblBook.Location = New System.Drawing.Point(175, 240)
        Me.lblBook.Name = "lblBook"
        Me.lblBook.Size = New System.Drawing.Size(139, 16)
        Me.lblBook.TabIndex = 1
        Me.lblBook.Text = ""
        Me.lblBook.Anchor = System.Windows.Forms.AnchorStyles.Top
        '
        'PicIBooks
        '
        Me.PicIBooks.Image = My.Resources.media_pic_installibook
        Me.PicIBooks.Location = New System.Drawing.Point(83, 236)
        Me.PicIBooks.Name = "PicIBooks"
        Me.PicIBooks.Size = New System.Drawing.Size(78, 80)
        Me.PicIBooks.TabIndex = 0
        Me.PicIBooks.TabStop = False
        Me.PicIBooks.Anchor = System.Windows.Forms.AnchorStyles.Top

        Me.pnliBooks.ResumeLayout()
        Me.lblGetIBooks.ResumeLayout()
        Me.lblBooksDescription.ResumeLayout()
        Me.lblBooksTitle.ResumeLayout()
        Me.btnCheckEBooks.ResumeLayout()
        Me.btnGetIBooks.ResumeLayout()
        Me.lblMessage.ResumeLayout()
        Me.lblBook.ResumeLayout()
        Me.PicIBooks.ResumeLayout()
    End Sub

#End Region

#Region "多语言支持 & 自定义样式"
    ''' <summary>
    ''' 多语言支持
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' Removing each Click handler first keeps repeated InitControls calls from wiring it
        ' twice.
        RemoveHandler Me.btnGetIBooks.Click, AddressOf btnGetiBook_Click
        AddHandler Me.btnGetIBooks.Click, AddressOf btnGetiBook_Click
        RemoveHandler Me.lblGetIBooks.Click, AddressOf btnGetiBook_Click
        AddHandler Me.lblGetIBooks.Click, AddressOf btnGetiBook_Click
        RemoveHandler Me.btnCheckEBooks.Click, AddressOf btnCheckiBook_Click
        AddHandler Me.btnCheckEBooks.Click, AddressOf btnCheckiBook_Click
        ' Setting lblGetIBooks.Text below resizes the auto-sized label, which fires this handler
        ' and moves the label and goto button into a row after the check button.
        AddHandler Me.lblGetIBooks.SizeChanged, AddressOf lbl_SizeChanged
        AddHandler Me.btnGetIBooks.SizeChanged, AddressOf lbl_SizeChanged

        ' The texts are set after the SizeChanged handlers are attached, so the new label width
        ' already drives the placement in lbl_SizeChanged.
        Me.lblGetIBooks.Text = Language.GetString("quameVik_Software_Center")
        Me.lblBooksDescription.Text = Language.GetString("lblBooksDescription")
        Me.lblBooksTitle.Text = Language.GetString("lblBooksTitle")

        Me.btnCheckEBooks.tbText = Language.GetString("Check_iBooks")
        Me.lblMessage.Text = Language.GetString("Nobooks_info")
        Me.lblBook.Text = Language.GetString("NoiBooks")
    End Sub

#End Region

#Region "自定义方法 & 事件"
    ''' <summary>
    ''' Detaching matters because each helper's event holds a delegate to this form. Without it the
    ''' helpers would keep calling handlers on a closed form. The base close logic runs first with
    ''' the same cancel flag.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        Try
            ' InitDownload assigns all four helpers together, so a non-null mDownload means the
            ' others are set too. Errors are swallowed so closing is never blocked.
            If Me.mDownload IsNot Nothing Then
                RemoveHandler Me.mDownload.TaskAdd, AddressOf Me.OnTaskAdd
                RemoveHandler Me.mDownload.TaskUpdate, AddressOf Me.OnTaskUpdate
                RemoveHandler Me.mDownload.TaskStart, AddressOf Me.OnTaskStart
                RemoveHandler Me.mDownload.TaskExist, AddressOf Me.OnTaskExist
                RemoveHandler Me.mDownload.DownloadItemCallBack, AddressOf Me.OnDownloadItemCallBack
                RemoveHandler Me.mDownload.TaskDelete, AddressOf Me.OnTaskDelete
                RemoveHandler Me.mDownload.DownloadItemCompleted, AddressOf Me.OnDownloadCompleted
                RemoveHandler Me.mDownload.TaskHasDownloadSucceed, AddressOf Me.OnDownloadSucceed
                RemoveHandler Me.mCoreUpdateHelper.CheckDownloadEventHandler, AddressOf Me.CheckDownloadEvent
                RemoveHandler Me.mCoreUpdateHelper.CombineSingling, AddressOf Me.OnDLCombining
                RemoveHandler Me.mInstallHelper.InstallEventHandler, AddressOf Me.OnInstall
                RemoveHandler Me.mPackageReader.PackageReloadCompleted, AddressOf Me.OnPackageLoadCompleted
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub lbl_SizeChanged(sender As Object, e As EventArgs)
        ' The label goes 30 px right of the check button, and the goto button 1 px right of the
        ' label. With the designer sizes, 176 + 100 + 30 puts the label at 306, and 306 + 185 + 1
        ' puts the button at 492.
        Me.lblGetIBooks.Location = New System.Drawing.Point(Me.btnCheckEBooks.Right + 30, Me.lblGetIBooks.Top)
        Me.btnGetIBooks.Location = New System.Drawing.Point(Me.lblGetIBooks.Right + 1, Me.btnGetIBooks.Top)
    End Sub

    Protected Overrides Sub ReloadDetail()
        MyBase.ReloadDetail()
    End Sub

    ''' <summary>
    ''' Exactly one of dgvDetail and pnliBooks is shown. The goto button follows the panel, and the
    ''' base class handles its own part of the switch first.
    ''' </summary>
    Protected Overrides Sub SwitchEbooksState(isEBooksExist As Boolean)
        MyBase.SwitchEbooksState(isEBooksExist)
        If isEBooksExist Then
            Me.btnGetIBooks.Visible = False
            Me.dgvDetail.Visible = True
            Me.pnliBooks.Visible = False
            ' With books present, the list is shown and the header row gets its 32 px back.
            Me.pnlRight.RowStyles(0).Height = 32
            ' Z-order is reset as well, so the hidden panel sits beneath its siblings in pnlRight.
            Me.pnliBooks.SendToBack()
        Else
            Me.btnGetIBooks.Visible = True
            Me.dgvDetail.Visible = False
            Me.pnliBooks.Visible = True
            ' Collapsing row 0 to height 0 lets the get-app panel in row 1 take the whole height.
            ' Row 0 returns to 32 once books exist.
            Me.pnlRight.RowStyles(0).Height = 0
            ' BringToFront raises the panel above the other controls in pnlRight so nothing covers
            ' it.
            Me.pnliBooks.BringToFront()
        End If
    End Sub

    Private Sub btnGetiBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This disables the button against repeat clicks and re-enables it as soon as
        ' DoInstalliBooks returns.
        Me.btnGetIBooks.Enabled = False
        ' The download or install continues later through OnPackageLoadCompleted and the helper
        ' events.
        Me.DoInstalliBooks()
        Me.btnGetIBooks.Enabled = True
    End Sub

    ''' <summary>
    ''' Also called by RefreshEBooks with Nothing arguments once an install succeeds. The result is
    ''' stored in mInstalled_iBook. When books exist, the tracks of the selected device node are
    ''' shown.
    ''' </summary>
    Private Sub btnCheckiBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.btnCheckEBooks.Enabled = False
        Try
            ' Any exception is swallowed, so the button is always re-enabled. This includes having
            ' no selected tree node.
            Me.mInstalled_iBook = Me.CheckEBooksExist()
            If Me.mInstalled_iBook Then
                Me.ShowTrack(Me.tvwDevice.SelectedNode.Tag)
            End If
        Catch ex As Exception
        End Try
        Me.btnCheckEBooks.Enabled = True
    End Sub

    ''' <summary>
    ''' Public entry for the whole run. The order matters: InitDownload must come before Load,
    ''' because mPackageReader stays Nothing until InitDownload sets it.
    ''' </summary>
    Public Sub DoInstalliBooks()
        ' Clearing the flag keeps a cancel left over from an earlier run from aborting this one.
        Me.mCancel = False
        Me.InitDownload()
        ' mDevice must be set here. For example, Name "frmEBook" and Identifier "ABC" give the
        ' reload key "frmebookabc" after ToLower.
        Dim strID As String = Me.Name & Me.mDevice.Identifier
        ' The lowercased key Name & Identifier is what OnPackageLoadCompleted compares against, so
        ' only a reload started here goes on to download or install.
        Me.mPackageReader.Load(strID.ToLower, False)
    End Sub

    Private Sub InitDownload()
        ' The helpers and handlers are set up once per form. mInstallHelper stays bound to the
        ' device that was current on the first call.
        If Me.mDownload Is Nothing Then
            '初始化多线程下载器
            Me.mDownload = MultiThreadDownload.Instance()
            Me.mCoreUpdateHelper = CoreUpdateHelper.Instance()
            Me.mInstallHelper = iPhoneInstallHelper.GetInstance(Me.mDevice)
            ' CType throws InvalidCastException if the plugin's reader is of any other type.
            Me.mPackageReader = CType(Welmero.Components.tbPlugins.PackageReader, ApplePackageReader)

            ' Each handler is removed before it is added so it is attached once. Removing a
            ' handler that is not attached does nothing.
            RemoveHandler Me.mDownload.TaskAdd, AddressOf Me.OnTaskAdd
            AddHandler Me.mDownload.TaskAdd, AddressOf Me.OnTaskAdd
            RemoveHandler Me.mDownload.TaskUpdate, AddressOf Me.OnTaskUpdate
            AddHandler Me.mDownload.TaskUpdate, AddressOf Me.OnTaskUpdate
            RemoveHandler Me.mDownload.TaskStart, AddressOf Me.OnTaskStart
            AddHandler Me.mDownload.TaskStart, AddressOf Me.OnTaskStart
            RemoveHandler Me.mDownload.TaskExist, AddressOf Me.OnTaskExist
            AddHandler Me.mDownload.TaskExist, AddressOf Me.OnTaskExist
            RemoveHandler Me.mDownload.DownloadItemCallBack, AddressOf Me.OnDownloadItemCallBack
            AddHandler Me.mDownload.DownloadItemCallBack, AddressOf Me.OnDownloadItemCallBack
            RemoveHandler Me.mDownload.TaskDelete, AddressOf Me.OnTaskDelete
            AddHandler Me.mDownload.TaskDelete, AddressOf Me.OnTaskDelete
            RemoveHandler Me.mDownload.DownloadItemCompleted, AddressOf Me.OnDownloadCompleted
            AddHandler Me.mDownload.DownloadItemCompleted, AddressOf Me.OnDownloadCompleted
            RemoveHandler Me.mDownload.TaskHasDownloadSucceed, AddressOf Me.OnDownloadSucceed
            AddHandler Me.mDownload.TaskHasDownloadSucceed, AddressOf Me.OnDownloadSucceed

            ' The update helper's two events carry download check results and the combining step,
            ' and both end in ShowProgress.
            RemoveHandler Me.mCoreUpdateHelper.CheckDownloadEventHandler, AddressOf Me.CheckDownloadEvent
            AddHandler Me.mCoreUpdateHelper.CheckDownloadEventHandler, AddressOf Me.CheckDownloadEvent
            RemoveHandler Me.mCoreUpdateHelper.CombineSingling, AddressOf Me.OnDLCombining
            AddHandler Me.mCoreUpdateHelper.CombineSingling, AddressOf Me.OnDLCombining

            ' OnPackageLoadCompleted begins the pipeline and OnInstall finishes it, so these two
            ' wirings bracket every run.
            RemoveHandler Me.mInstallHelper.InstallEventHandler, AddressOf Me.OnInstall
            AddHandler Me.mInstallHelper.InstallEventHandler, AddressOf Me.OnInstall
            RemoveHandler Me.mPackageReader.PackageReloadCompleted, AddressOf Me.OnPackageLoadCompleted
            AddHandler Me.mPackageReader.PackageReloadCompleted, AddressOf Me.OnPackageLoadCompleted
        End If
    End Sub

    ''' <summary>
    ''' Turns a download check result into one message and one progress action, then opens or closes
    ''' the panel according to mCancel.
    ''' </summary>
    Private Sub CheckDownloadEvent(ByVal sender As System.Object, ByVal e As CheckDownloadArgs)
        Dim antionD As ProgressAction
        Dim strMessage As String

        ' DownloadApp is the default. Only the login and purchase states change it to Failure.
        antionD = ProgressAction.DownloadApp
        Select Case e.State
            ' These states leave the current progress display untouched.
            Case SoftDownloadErrorState.Ok, SoftDownloadErrorState.ItunesReady
                Exit Sub
        End Select

        ' This is the fallback text for states that set no text of their own. For example,
        ' NeedPurchase with an empty ErrorMsg shows this text with Failure, so the bar is hidden.
        strMessage = Language.GetString("Download_Failed")
        ' A non-empty error message from the download takes precedence over the state-specific
        ' texts below.
        If e.DownloadInfo IsNot Nothing AndAlso e.DownloadInfo.ErrorMsg.Length > 0 Then
            strMessage = e.DownloadInfo.ErrorMsg
        Else
            Select Case e.State
                Case SoftDownloadErrorState.WaitForApplestoreLogin
                    ' With Failure, ShowProgress hides the progress bar and shows only the
                    ' message.
                    antionD = ProgressAction.Failure
                Case SoftDownloadErrorState.NeedPurchase
                    antionD = ProgressAction.Failure
                Case SoftDownloadErrorState.PurchasingApp
                    strMessage = Language.GetString("Oops___we_ll_be_back_shortly_")
                Case SoftDownloadErrorState.UserNotLogIn
                    strMessage = Language.GetString("We_found_a_new_version___but_it_requires_a_later_version_of___s___To_update_to_a_version_that_works_with_this_Mac_or_PC__click_Skip_this_version")
                Case SoftDownloadErrorState.Ok
                    strMessage = ""
                Case SoftDownloadErrorState.DownloadComplete
                    strMessage = Language.GetString("Combining")
            End Select
        End If

        ' After a cancel, the login and purchase states close the panel. Every other state keeps
        ' it open to show the message.
        If Me.mCancel Then
            If e.State = SoftDownloadErrorState.WaitForApplestoreLogin OrElse e.State = SoftDownloadErrorState.NeedPurchase Then
                Me.SetPanel(False)
            Else
                Me.SetPanel(True)
            End If
        Else
            Me.SetPanel(True)
        End If

        Me.ShowProgress(strMessage, 0, 0, antionD)
        ' The waiting animation is cleared after every reported download error.
        Me.pgbProgress.tbIsWaiting = False
    End Sub

#Region " iTunesStoreRessoure Download Message "
    ''' <summary>
    ''' Combining is reported at 0 percent. ShowDownloadStatus maps it to CombineApp, which hides
    ''' the bar and shows only the text.
    ''' </summary>
    Private Sub OnDLCombining(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        Dim item As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
        Me.OnDownloadProgress(item, DownloadStatus.DownloadCombining, 0)
    End Sub

    ''' <summary>
    ''' After a cancel, newly added tasks neither reopen the panel nor show a queue message.
    ''' </summary>
    Private Sub OnTaskAdd(ByVal item As MultiThreadDownloadItem)
        If Not Me.mCancel Then
            Me.SetPanel(True)
            Me.OnDownloadProgress(item, DownloadStatus.Waiting, 0)
        End If
    End Sub

    ''' <summary>
    ''' Only reads the action the downloader chose for a task that already exists. Items of another
    ''' class or another ItemId are left alone.
    ''' </summary>
    Public Sub OnTaskExist(ByVal item As MultiThreadDownloadItem, ByRef action As DownloadAction)
        If item.ItemInfo.Class <> ResourceClass.Application Then
            Exit Sub
        End If

        If Me.mPackageGuid <> item.ItemInfo.ItemId Then
            Exit Sub
        End If

        ' An existing task that ends up cancelled closes the panel.
        If action = DownloadAction.Cancel Then
            Me.SetPanel(False)
        End If
    End Sub

    ''' <summary>
    ''' Updates are ignored here. Percent changes reach the display through OnDownloadItemCallBack
    ''' instead.
    ''' </summary>
    Private Sub OnTaskUpdate(ByVal item As MultiThreadDownloadItem)
    End Sub

    ''' <summary>
    ''' A started task is shown as waiting at 0 percent, which displays the queue text, unless a
    ''' cancel is pending.
    ''' </summary>
    Private Sub OnTaskStart(ByVal item As MultiThreadDownloadItem)
        If Me.mCancel Then
            Exit Sub
        End If
        Me.OnDownloadProgress(item, DownloadStatus.Waiting, 0)
    End Sub

    Private Sub OnTaskDelete(ByVal item As MultiThreadDownloadItem)
        ' A deleted task is shown as Nomal, which displays the preparing text.
        Me.OnDownloadProgress(item, DownloadStatus.Nomal, 0)
    End Sub

    ''' <summary>
    ''' Called for each progress report of a download item. A pending cancel stops that item instead
    ''' of showing progress.
    ''' </summary>
    Private Sub OnDownloadItemCallBack(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        Dim item As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
        ' A cancel is consumed once: the flag is reset and the download is stopped.
        If Me.mCancel Then
            Me.mCancel = False
            Me.mDownload.Stop(item)
            Exit Sub
        End If
        ' e.Progress is already a percent. ShowProgress receives it with a total of 100, so 42
        ' gives CInt(42 * 100 / 100) = 42 on the bar.
        Me.OnDownloadProgress(item, DownloadStatus.Downloading, e.Progress)
    End Sub

    Private Sub OnDownloadCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim item As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
        ' A completed status is checked first, so a finished item reports success even if Cancel
        ' was set.
        If item.ItemInfo.Status = TaskState.Completed Then
            Me.OnDownloadProgress(item, DownloadStatus.DownloadSucceed, 0)
        ElseIf item.ItemInfo.IsDeleted Then
            Me.OnDownloadProgress(item, DownloadStatus.DownloadCancel, 0)
        ElseIf e.Cancel Then
            If item.ItemInfo.Status = TaskState.Completed Then
                Me.OnDownloadProgress(item, DownloadStatus.DownloadFailed, 0)
            Else
                Me.OnDownloadProgress(item, DownloadStatus.DownloadCancel, 0)
                ' The flag is reset only after the cancel has been reported.
                Me.mCancel = False
            End If
        Else
            ' An item that is neither completed, deleted nor cancelled is reported as failed.
            Me.OnDownloadProgress(item, DownloadStatus.DownloadFailed, 0)
        End If
    End Sub

    ''' <summary>
    ''' Raised when a task has already downloaded successfully. It shows the same full-bar success
    ''' as OnDownloadCompleted.
    ''' </summary>
    Private Sub OnDownloadSucceed(ByVal item As MultiThreadDownloadItem)
        Me.OnDownloadProgress(item, DownloadStatus.DownloadSucceed, 0)
    End Sub

    ''' <summary>
    ''' Maps a download status to a localized text and a progress action. Every branch passes a
    ''' total of 100, so intPercent is used directly as the bar value.
    ''' </summary>
    Private Sub ShowDownloadStatus(ByVal DLStatus As DownloadStatus, Optional ByVal item As MultiThreadDownloadItem = Nothing, Optional ByVal intPercent As Integer = 0)
        Select Case DLStatus
            Case DownloadStatus.DownloadDeleted, DownloadStatus.Nomal
                Me.ShowProgress(Language.GetString("Preparing"), intPercent, 100, ProgressAction.DownloadApp)
            Case DownloadStatus.DownloadCancel
                Me.ShowProgress(Language.GetString("Download_Canceled"), intPercent, 100, ProgressAction.DownloadApp)
                Me.SetPanel(False)
            Case DownloadStatus.DownloadFailed
                Me.ShowProgress(Language.GetString("Cancel_Settings_Express__"), intPercent, 100, ProgressAction.DownloadApp)
            Case DownloadStatus.DownloadCombining
                Me.ShowProgress(Language.GetString("Combining"), intPercent, 100, ProgressAction.CombineApp)
            Case DownloadStatus.DownloadSucceed
                ' Success always fills the bar, whatever percent was passed.
                Me.ShowProgress(Language.GetString("Download_Succeed"), 100, 100, ProgressAction.DownloadApp)
            Case DownloadStatus.Waiting
                Me.ShowProgress(Language.GetString("Waiting_in_queue"), intPercent, 100, ProgressAction.DownloadApp)
            Case DownloadStatus.Downloading
                Me.ShowProgress(Language.GetString("Downloading_Settings_Express__"), intPercent, 100, ProgressAction.DownloadApp)
            ' These states are accepted here but change nothing on screen.
            Case DownloadStatus.CheckFamilyUnPass, DownloadStatus.Installing, DownloadStatus.Transfering, _
                 DownloadStatus.InstallSucceed, DownloadStatus.InstallUnSucceed, DownloadStatus.FileNotExist
        End Select
    End Sub

    Private Sub OnDownloadProgress(ByVal item As MultiThreadDownloadItem, ByVal DLStatus As DownloadStatus, Optional ByVal intPercent As Integer = 0)
        ' Only application items whose ItemId equals mPackageGuid reach the display, so downloads
        ' started elsewhere are ignored.
        If item.ItemInfo.Class <> ResourceClass.Application Then
            Exit Sub
        End If

        If Me.mPackageGuid <> item.ItemInfo.ItemId Then
            Exit Sub
        End If
        Me.ShowDownloadStatus(DLStatus, item, intPercent)
    End Sub

    ''' <summary>
    ''' Runs for every install event. Exceptions are swallowed so that a failed display update never
    ''' propagates back into the install helper.
    ''' </summary>
    Private Sub OnInstall(ByVal sender As Object, ByVal e As InstallArgs)
        Try
            If Me.mPackageGuid <> e.PackageInfo.ItemId Then
                Exit Sub
            End If

            ' Cancelling sets e.Cancel, asks the helper to stop, resets the flag and closes the
            ' panel. The state switch below is skipped for this event.
            If Me.mCancel Then
                e.Cancel = True
                Me.mInstallHelper.CancelInstallApp(e.PackageInfo)
                Me.mCancel = False
                Me.SetPanel(False)
                Exit Sub
            End If

            Select Case e.InstallState
                Case InstallState.HaveNotInstall
                    ' For HaveNotInstall and UnSucceed, the text comes from the helper's ErrorMsg
                    ' rather than a localized key.
                    Me.ShowProgress(e.ErrorMsg, e.TransferProgress, 100, ProgressAction.DownloadApp)
                Case InstallState.UnSucceed
                    Me.ShowProgress(e.ErrorMsg, e.TransferProgress, 100, ProgressAction.DownloadApp)
                Case InstallState.CancelInstall
                    Me.ShowProgress(Language.GetString("Install_Canceled"), e.TransferProgress, 100, ProgressAction.DownloadApp)
                Case InstallState.AlreadyInstall
                    Me.ShowProgress(Language.GetString("Already_Installed"), e.TransferProgress, 100, ProgressAction.DownloadApp)
                ' Clearing mPackageGuid makes later events for this item fall through the filter
                ' above. Unlike Succeed, this case does not refresh the book list.
                Case InstallState.AllInstallCompleted
                    Me.pgbProgress.tbIsWaiting = False
                    Me.mPackageGuid = ""
                Case InstallState.Succeed
                    Me.pgbProgress.tbIsWaiting = False
                    Me.ShowProgress(Language.GetString("CopyCompleted"), 100, 100, ProgressAction.DownloadApp)
                    Me.mPackageGuid = ""
                    Me.SetPanel(False)
                    ' This runs on the install helper's thread. RefreshEBooks marshals itself to
                    ' the UI thread.
                    Me.RefreshEBooks()
                Case InstallState.Installing
                    Me.pgbProgress.tbIsWaiting = True
                    Me.ShowProgress(Language.GetString("Installing"), e.TransferProgress, 100, ProgressAction.DownloadApp)
                Case InstallState.Waiting
                    Me.pgbProgress.tbIsWaiting = True
                    ' Waiting is the only install state that opens the panel. Succeed and the
                    ' cancel path close it.
                    Me.SetPanel(True)
                    Me.ShowProgress(Language.GetString("Waiting_in_queue"), 0, 100, ProgressAction.DownloadApp)
                Case InstallState.AuthBegin
                    Me.pgbProgress.tbIsWaiting = True
                    Me.ShowProgress(Language.GetString("Transfering_Setting_up_Download_Directory"), 0, 100, ProgressAction.DownloadApp)
                ' Transfering stops the waiting animation so the bar shows the real
                ' TransferProgress value.
                Case InstallState.Transfering
                    Me.pgbProgress.tbIsWaiting = False
                    Me.ShowProgress(Language.GetString("Transfering"), e.TransferProgress, 100, ProgressAction.DownloadApp)
                ' These listed states, and any others caught by Case Else, leave the display
                ' unchanged.
                Case InstallState.Nomal, InstallState.UnZipping, InstallState.RestoreContainer, InstallState.Ready2Install, _
                     InstallState.Add2DataGridView, InstallState.CheckFamilySharingStatus
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 当包管理器重新载入完成时的回调事件处理函数
    ''' </summary>
    ''' <param name="device">设备ID</param>
    ''' <remarks></remarks>
    Private Sub OnPackageLoadCompleted(ByVal lstPackages As List(Of PackageInfo), ByVal device As String)
        ' The key is built the same way as in DoInstalliBooks, from the form Name plus the device
        ' Identifier, but here the device may be missing.
        Dim strID As String = Me.Name
        If Me.mDevice IsNot Nothing Then
            strID &= Me.mDevice.Identifier
        End If
        ' The match ignores case, and without a device the key is just Me.Name. Reloads requested
        ' under any other key are ignored.
        If String.Compare(device, strID.ToLower, True) <> 0 Then
            Exit Sub
        End If
        ' Only a reload requested by this form gets this far and goes on to choose between
        ' download and install.
        Me.OnGuideDownload()
    End Sub

    ''' <summary>
    ''' Builds a description of the target package, records its ItemId for the event filters, and
    ''' then installs a local copy or downloads one.
    ''' </summary>
    Private Sub OnGuideDownload()
        Dim pkg As PackageInfo
        Dim mPackageInfo As PackageInfo

        ' The package reader can call back off the UI thread. Invoke re-runs this method on the UI
        ' thread and blocks the caller until it finishes.
        If Me.InvokeRequired Then
            Me.Invoke(New GuideDownloadHandler(AddressOf OnGuideDownload))
            Exit Sub
        End If

        ' A fresh PackageInfo is built on each run. DeviceId ties it to the current mDevice, and
        ' the fixed ItemId, Name and Identifier describe the package.
        pkg = New PackageInfo
        pkg.DeviceId = Me.mDevice.Identifier
        pkg.ItemId = "YouTube"
        pkg.Name = "YouTube"
        pkg.Identifier = "CC.Pango.iBooksx"
        ' This must be set before the download or install starts. OnTaskExist, OnDownloadProgress
        ' and OnInstall drop every event whose ItemId differs from it.
        Me.mPackageGuid = pkg.ItemId

        ' The local package lookup is tried with the flag True, then False. Only when both return
        ' Nothing is the package downloaded instead of installed.
        mPackageInfo = iPhoneDeviceHelper.GetPackageInfoFromLocalPackages(Me.mApplication, pkg.Identifier, True, "")
        If mPackageInfo Is Nothing Then
            mPackageInfo = iPhoneDeviceHelper.GetPackageInfoFromLocalPackages(Me.mApplication, pkg.Identifier, False, "")
        End If

        If mPackageInfo Is Nothing Then
            ' No local package was found. The download events wired in InitDownload report on it,
            ' filtered by the mPackageGuid set above.
            Me.mCoreUpdateHelper.DownloadAppleSoft(pkg)
        Else
            ' A local package goes straight to the install helper, whose InstallEventHandler is
            ' wired to OnInstall.
            Me.mInstallHelper.InstallApplication(mPackageInfo, False)
        End If
    End Sub

    ''' <summary>
    ''' Called from handlers on any thread. It sets the bar value first, then the visibility and
    ''' label for the action, then applies the special completed text, and finally pumps messages.
    ''' </summary>
    Public Sub ShowProgress(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As ProgressAction)
        ' Invoke is synchronous, so a worker thread waits here until the UI has been updated.
        If Me.InvokeRequired Then
            Me.Invoke(New ShowProgressHandler(AddressOf ShowProgress), strFile, longFinish, longTotal, action)
            Exit Sub
        End If

        If longTotal > 0 Then
            ' The value is a percentage, rounded by CInt with banker's rounding. For example, 37
            ' of 200 gives 18.5, which becomes 18. A total of 0, as CheckDownloadEvent passes,
            ' shows 0 and avoids dividing by zero.
            Me.pgbProgress.tbPlayValue = CInt(longFinish * 100 / longTotal)
        Else
            Me.pgbProgress.tbPlayValue = 0
        End If

        Select Case action
            ' Prepair ignores strFile and always shows the localized preparing text.
            Case ProgressAction.Prepair
                Me.pgbProgress.tbIsWaiting = False
                Me.pgbProgress.Visible = True
                Me.lblCurrentFile.Text = Language.GetString("Preparing")
            ' CreateThumbnail, UpdateDatabase and Delete change only the bar value set above.
            Case ProgressAction.CreateThumbnail
            Case ProgressAction.Transfer
                Me.pgbProgress.tbIsWaiting = False
                Me.pgbProgress.Visible = True
                ' The transfer label joins two localized texts with strFile appended at the end.
                Me.lblCurrentFile.Text = Language.GetString("Transfering_Setting_up_Download_Directory") & Language.GetString("Progress") & strFile
            Case ProgressAction.UpdateDatabase
            ' Completed leaves the bar's visibility as it was and only stops the waiting
            ' animation.
            Case ProgressAction.Completed
                Me.pgbProgress.tbIsWaiting = False
                Me.lblCurrentFile.Text = strFile
            Case ProgressAction.Delete
            ' DownloadApp does not touch tbIsWaiting, so the waiting state OnInstall sets just
            ' before calling here is kept.
            Case ProgressAction.DownloadApp
                Me.pgbProgress.Visible = True
                Me.lblCurrentFile.Text = strFile
            Case ProgressAction.Failure, ProgressAction.CombineApp
                Me.pgbProgress.Visible = False
                Me.lblCurrentFile.Text = strFile
        End Select

        ' This compares against the localized text, so the bar and loading picture are hidden only
        ' for that exact message.
        If strFile = Language.GetString("Download_Completed") Then
            Me.pgbProgress.Visible = False
            Me.picLoading.Visible = False
        End If
        ' DoEvents pumps pending messages so the label and bar repaint while this runs on the UI
        ' thread.
        Application.DoEvents()
    End Sub
#End Region

    ''' <summary>
    ''' Called from OnInstall on the helper's thread after a successful install, to check again for
    ''' books and refresh the list.
    ''' </summary>
    Private Sub RefreshEBooks()
        Dim NodeDevice As Welmero.Components.tbTreeNode

        If Me.InvokeRequired Then
            Me.Invoke(New ShowEBooksHandler(AddressOf RefreshEBooks))
            Exit Sub
        End If

        NodeDevice = Me.tvwDevice.SelectedNode
        If NodeDevice IsNot Nothing Then
            ' The check handler ignores its arguments, so Nothing is passed. The node test above
            ' avoids the null node it would otherwise hit.
            Me.btnCheckiBook_Click(Nothing, Nothing)
        End If
    End Sub
#End Region

#Region "多线程..."
    ''' <summary>
    ''' These signatures match RefreshEBooks, OnGuideDownload and ShowProgress, so Invoke can re-run
    ''' each of them on the UI thread with the same arguments.
    ''' </summary>
    Private Delegate Sub ShowEBooksHandler()
    Private Delegate Sub GuideDownloadHandler()
    Private Delegate Sub ShowProgressHandler(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As ProgressAction)
#End Region

End Class

End Namespace
