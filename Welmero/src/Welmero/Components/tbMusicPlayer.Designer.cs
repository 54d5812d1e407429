#pragma warning disable 1591

namespace Welmero.Components
{
    /// <summary>
    /// 播放器
    /// </summary>
    public partial class tbMusicPlayer : System.Windows.Forms.UserControl
    {
        //注意: 以下过程是 Windows 窗体设计器所必需的
        //可以使用 Windows 窗体设计器修改它。
        //不要使用代码编辑器修改它。
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(tbMusicPlayer));
            this.lblTime = new System.Windows.Forms.Label();
            this.pnlControl = new System.Windows.Forms.Panel();
            this.btnPlay = new tbButton();
            btnPrev = new tbButton();
            this.btnNext = new tbButton();
            this.pnlMINI = new System.Windows.Forms.Panel();
            this.lblMini = new System.Windows.Forms.Label();
            this.rdbMINI = new tbImageCheckBox();
            this.pnlLRC = new System.Windows.Forms.Panel();
            this.lblLRC = new System.Windows.Forms.Label();
            this.LrcCheckBox = new tbImageCheckBox();
            this.mnuPlayStyle = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmiSingle = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiOrder = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiLoop = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiRandom = new System.Windows.Forms.ToolStripMenuItem();
            this.picVoice = new System.Windows.Forms.PictureBox();
            this.pnlRadio = new System.Windows.Forms.Panel();
            this.btnDel = new tbButton();
            this.btnLove = new tbButton();
            btnDownload = new tbButton();
            btnPlayStyle = new tbButton();
            this.proVoice = new tbControlBar();
            this.proProgress = new tbControlBar();
            this.lblTitle = new tbLabel();
            this.pnlControl.SuspendLayout();
            this.pnlMINI.SuspendLayout();
            this.pnlLRC.SuspendLayout();
            this.mnuPlayStyle.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picVoice)).BeginInit();
            this.pnlRadio.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblTime
            // 
            this.lblTime.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.lblTime.AutoEllipsis = true;
            this.lblTime.ForeColor = System.Drawing.Color.White;
            this.lblTime.Location = new System.Drawing.Point(324, 10);
            this.lblTime.Name = "lblTime";
            this.lblTime.Size = new System.Drawing.Size(43, 12);
            this.lblTime.TabIndex = 3;
            this.lblTime.Text = "00:00 / ";
            this.lblTime.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // pnlControl
            // 
            this.pnlControl.BackColor = System.Drawing.Color.Transparent;
            this.pnlControl.BackgroundImage = (System.Drawing.Image)GetPlayerControlBackground();
            this.pnlControl.Controls.Add(this.btnPlay);
            this.pnlControl.Controls.Add(this.btnPrev);
            this.pnlControl.Controls.Add(this.btnNext);
            this.pnlControl.Location = new System.Drawing.Point(5, 9);
            this.pnlControl.Name = "pnlControl";
            this.pnlControl.Size = new System.Drawing.Size(92, 40);
            this.pnlControl.TabIndex = 7;
            // 
            // btnPlay
            // 
            this.btnPlay.BackColor = System.Drawing.Color.Transparent;
            this.btnPlay.BindingForm = null;
            this.btnPlay.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnPlay.Location = new System.Drawing.Point(29, 4);
            this.btnPlay.Margin = new System.Windows.Forms.Padding(0);
            this.btnPlay.Name = "btnPlay";
            this.btnPlay.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btnPlay.Selectable = true;
            this.btnPlay.Size = new System.Drawing.Size(33, 33);
            this.btnPlay.TabIndex = 1;
            this.btnPlay.tbAdriftIconWhenHover = false;
            this.btnPlay.tbAutoSize = false;
            this.btnPlay.tbAutoSizeEx = false;
            this.btnPlay.tbBadgeNumber = 0;
            this.btnPlay.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnPlay.tbIconHoldPlace = true;
            this.btnPlay.tbIconImage = null;
            this.btnPlay.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnPlay.tbIconMore = false;
            this.btnPlay.tbIconMouseDown = null;
            this.btnPlay.tbIconMouseHover = null;
            this.btnPlay.tbIconMouseLeave = null;
            this.btnPlay.tbBackgroundImage = (System.Drawing.Image)GetPlayImage();
            this.btnPlay.tbBackgroundImageState = ImageState.ThreeState;
            this.btnPlay.tbShadow = false;
            this.btnPlay.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnPlay.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnPlay.tbShowToolTipOnButton = false;
            this.btnPlay.tbSplit = "%INTERFACE%|Button_Play";
            this.btnPlay.tbText = "";
            this.btnPlay.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnPlay.tbTextColor = System.Drawing.Color.White;
            this.btnPlay.tbTextFont = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnPlay.tbToolTip = "";
            this.btnPlay.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnPlay.tbToolTipFont = new System.Drawing.Font("宋体", 9.0f);
            // 
            // btnPrev
            // 
            this.btnPrev.BackColor = System.Drawing.Color.Transparent;
            this.btnPrev.BindingForm = null;
            this.btnPrev.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnPrev.Location = new System.Drawing.Point(3, 9);
            this.btnPrev.Margin = new System.Windows.Forms.Padding(0);
            this.btnPrev.Name = "btnPrev";
            this.btnPrev.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btnPrev.Selectable = true;
            this.btnPrev.Size = new System.Drawing.Size(23, 23);
            this.btnPrev.TabIndex = 1;
            this.btnPrev.tbAdriftIconWhenHover = false;
            this.btnPrev.tbAutoSize = false;
            this.btnPrev.tbAutoSizeEx = false;
            this.btnPrev.tbBadgeNumber = 0;
            this.btnPrev.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnPrev.tbIconHoldPlace = true;
            this.btnPrev.tbIconImage = null;
            this.btnPrev.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnPrev.tbIconMore = false;
            this.btnPrev.tbIconMouseDown = null;
            this.btnPrev.tbIconMouseHover = null;
            this.btnPrev.tbIconMouseLeave = null;
            this.btnPrev.tbBackgroundImage = Welmero.Components.My.Resources.Resources.player_prev;
            this.btnPrev.tbBackgroundImageState = ImageState.ThreeState;
            this.btnPrev.tbShadow = false;
            this.btnPrev.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnPrev.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnPrev.tbShowToolTipOnButton = false;
            this.btnPrev.tbSplit = "%INTERFACE%|Button_Prev";
            this.btnPrev.tbText = "";
            this.btnPrev.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnPrev.tbTextColor = System.Drawing.Color.White;
            this.btnPrev.tbTextFont = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnPrev.tbToolTip = "";
            this.btnPrev.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnPrev.tbToolTipFont = new System.Drawing.Font("宋体", 9.0f);
            // 
            // btnNext
            // 
            this.btnNext.BackColor = System.Drawing.Color.Transparent;
            this.btnNext.BindingForm = null;
            this.btnNext.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnNext.Location = new System.Drawing.Point(65, 9);
            this.btnNext.Margin = new System.Windows.Forms.Padding(0);
            this.btnNext.Name = "btnNext";
            this.btnNext.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btnNext.Selectable = true;
            this.btnNext.Size = new System.Drawing.Size(23, 23);
            this.btnNext.TabIndex = 1;
            this.btnNext.tbAdriftIconWhenHover = false;
            this.btnNext.tbAutoSize = false;
            this.btnNext.tbAutoSizeEx = false;
            this.btnNext.tbBadgeNumber = 0;
            this.btnNext.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnNext.tbIconHoldPlace = true;
            this.btnNext.tbIconImage = null;
            this.btnNext.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnNext.tbIconMore = false;
            this.btnNext.tbIconMouseDown = null;
            this.btnNext.tbIconMouseHover = null;
            this.btnNext.tbIconMouseLeave = null;
            this.btnNext.tbBackgroundImage = Welmero.Components.My.Resources.Resources.player_next;
            this.btnNext.tbBackgroundImageState = ImageState.ThreeState;
            this.btnNext.tbShadow = false;
            this.btnNext.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnNext.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnNext.tbShowToolTipOnButton = false;
            this.btnNext.tbSplit = "%INTERFACE%|Button_Next";
            this.btnNext.tbText = "";
            this.btnNext.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnNext.tbTextColor = System.Drawing.Color.White;
            this.btnNext.tbTextFont = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnNext.tbToolTip = "";
            this.btnNext.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnNext.tbToolTipFont = new System.Drawing.Font("宋体", 9.0f);
            // 
            // pnlMINI
            // 
            this.pnlMINI.Controls.Add(this.lblMini);
            this.pnlMINI.Controls.Add(this.rdbMINI);
            this.pnlMINI.Location = new System.Drawing.Point(214, 44);
            this.pnlMINI.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMINI.Name = "pnlMINI";
            this.pnlMINI.Size = new System.Drawing.Size(60, 13);
            this.pnlMINI.TabIndex = 10;
            this.pnlMINI.Visible = false;
            // 
            // lblMini
            // 
            this.lblMini.BackColor = System.Drawing.Color.Transparent;
            this.lblMini.Font = new System.Drawing.Font("宋体", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblMini.Location = new System.Drawing.Point(0, 0);
            this.lblMini.Margin = new System.Windows.Forms.Padding(0);
            this.lblMini.Name = "lblMini";
            this.lblMini.Size = new System.Drawing.Size(31, 13);
            this.lblMini.TabIndex = 1;
            this.lblMini.Text = "迷你模式";
            // 
            // rdbMINI
            // 
            this.rdbMINI.BackColor = System.Drawing.Color.Transparent;
            this.rdbMINI.Checked = false;
            this.rdbMINI.Cursor = System.Windows.Forms.Cursors.Hand;
            this.rdbMINI.Location = new System.Drawing.Point(32, 0);
            this.rdbMINI.Name = "rdbMINI";
            this.rdbMINI.Size = new System.Drawing.Size(26, 13);
            this.rdbMINI.TabIndex = 0;
            this.rdbMINI.tbSplit = "%INTERFACE%|Checkbox_MINI";
            // 
            // pnlLRC
            // 
            this.pnlLRC.Controls.Add(this.LrcCheckBox);
            this.pnlLRC.Controls.Add(this.lblLRC);
            this.pnlLRC.Location = new System.Drawing.Point(116, 44);
            this.pnlLRC.Margin = new System.Windows.Forms.Padding(0);
            this.pnlLRC.Name = "pnlLRC";
            this.pnlLRC.Size = new System.Drawing.Size(60, 13);
            this.pnlLRC.TabIndex = 10;
            // 
            // lblLRC
            // 
            this.lblLRC.BackColor = System.Drawing.Color.Transparent;
            this.lblLRC.Font = new System.Drawing.Font("Arial", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblLRC.Location = new System.Drawing.Point(0, 0);
            this.lblLRC.Margin = new System.Windows.Forms.Padding(0);
            this.lblLRC.Name = "lblLRC";
            this.lblLRC.Size = new System.Drawing.Size(23, 13);
            this.lblLRC.TabIndex = 1;
            this.lblLRC.Text = "播放歌词";
            // 
            // rdbLRC
            // 
            this.LrcCheckBox.BackColor = System.Drawing.Color.Transparent;
            this.LrcCheckBox.Checked = false;
            this.LrcCheckBox.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LrcCheckBox.Location = new System.Drawing.Point(26, 0);
            this.LrcCheckBox.Name = "rdbLRC";
            this.LrcCheckBox.Size = new System.Drawing.Size(26, 13);
            this.LrcCheckBox.TabIndex = 0;
            this.LrcCheckBox.tbSplit = "%INTERFACE%|Checkbox_LRC";
            // 
            // mnuPlayStyle
            // 
            this.mnuPlayStyle.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.tsmiSingle, this.tsmiOrder, this.tsmiLoop, this.tsmiRandom });
            this.mnuPlayStyle.Name = "mnuPlayStyle";
            this.mnuPlayStyle.Size = new System.Drawing.Size(119, 92);
            // 
            // tsmiSingle
            // 
            this.tsmiSingle.Name = "tsmiSingle";
            this.tsmiSingle.Size = new System.Drawing.Size(118, 22);
            this.tsmiSingle.Text = "单曲循环";
            // 
            // tsmiOrder
            // 
            this.tsmiOrder.Name = "tsmiOrder";
            this.tsmiOrder.Size = new System.Drawing.Size(118, 22);
            this.tsmiOrder.Text = "顺序播放";
            // 
            // tsmiLoop
            // 
            this.tsmiLoop.Name = "tsmiLoop";
            this.tsmiLoop.Size = new System.Drawing.Size(118, 22);
            this.tsmiLoop.Text = "列表循环";
            // 
            // tsmiRandom
            // 
            this.tsmiRandom.Name = "tsmiRandom";
            this.tsmiRandom.Size = new System.Drawing.Size(118, 22);
            this.tsmiRandom.Text = "随机播放";
            // 
            // picVoice
            // 
            this.picVoice.BackColor = System.Drawing.Color.Transparent;
            this.picVoice.Image = (System.Drawing.Image)GetVolumeImage();
            this.picVoice.Location = new System.Drawing.Point(288, 43);
            this.picVoice.Name = "picVoice";
            this.picVoice.Size = new System.Drawing.Size(15, 15);
            this.picVoice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picVoice.TabIndex = 10;
            this.picVoice.TabStop = false;
            // 
            // pnlRadio
            // 
            this.pnlRadio.BackColor = System.Drawing.Color.Transparent;
            this.pnlRadio.Controls.Add(this.btnDel);
            this.pnlRadio.Controls.Add(this.btnLove);
            this.pnlRadio.Controls.Add(this.btnDownload);
            this.pnlRadio.Location = new System.Drawing.Point(116, 41);
            this.pnlRadio.Margin = new System.Windows.Forms.Padding(0);
            this.pnlRadio.Name = "pnlRadio";
            this.pnlRadio.Size = new System.Drawing.Size(81, 19);
            this.pnlRadio.TabIndex = 11;
            // 
            // btnDel
            // 
            this.btnDel.BackColor = System.Drawing.Color.Transparent;
            this.btnDel.BindingForm = null;
            this.btnDel.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnDel.Location = new System.Drawing.Point(54, 0);
            this.btnDel.Name = "btnDel";
            this.btnDel.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btnDel.Selectable = true;
            this.btnDel.Size = new System.Drawing.Size(19, 18);
            this.btnDel.TabIndex = 0;
            this.btnDel.tbAdriftIconWhenHover = false;
            this.btnDel.tbAutoSize = false;
            this.btnDel.tbAutoSizeEx = false;
            this.btnDel.tbBadgeNumber = 0;
            this.btnDel.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnDel.tbIconHoldPlace = true;
            this.btnDel.tbIconImage = null;
            this.btnDel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnDel.tbIconMore = false;
            this.btnDel.tbIconMouseDown = null;
            this.btnDel.tbIconMouseHover = null;
            this.btnDel.tbIconMouseLeave = null;
            this.btnDel.tbBackgroundImage = (System.Drawing.Image)GetDeleteImage();
            this.btnDel.tbBackgroundImageState = ImageState.ThreeState;
            this.btnDel.tbShadow = false;
            this.btnDel.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnDel.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnDel.tbShowToolTipOnButton = false;
            this.btnDel.tbSplit = "%INTERFACE%|Button_DocView";
            this.btnDel.tbText = "";
            this.btnDel.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnDel.tbTextColor = System.Drawing.Color.White;
            this.btnDel.tbTextFont = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnDel.tbToolTip = "";
            this.btnDel.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnDel.tbToolTipFont = new System.Drawing.Font("宋体", 9.0f);
            // 
            // btnLove
            // 
            this.btnLove.BackColor = System.Drawing.Color.Transparent;
            this.btnLove.BindingForm = null;
            this.btnLove.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnLove.Location = new System.Drawing.Point(27, 0);
            this.btnLove.Name = "btnLove";
            this.btnLove.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btnLove.Selectable = true;
            this.btnLove.Size = new System.Drawing.Size(19, 18);
            this.btnLove.TabIndex = 0;
            this.btnLove.tbAdriftIconWhenHover = false;
            this.btnLove.tbAutoSize = false;
            this.btnLove.tbAutoSizeEx = false;
            this.btnLove.tbBadgeNumber = 0;
            this.btnLove.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnLove.tbIconHoldPlace = true;
            this.btnLove.tbIconImage = null;
            this.btnLove.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnLove.tbIconMore = false;
            this.btnLove.tbIconMouseDown = null;
            this.btnLove.tbIconMouseHover = null;
            this.btnLove.tbIconMouseLeave = null;
            this.btnLove.tbBackgroundImage = (System.Drawing.Image)GetLoveImage();
            this.btnLove.tbBackgroundImageState = ImageState.ThreeState;
            this.btnLove.tbShadow = false;
            this.btnLove.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnLove.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnLove.tbShowToolTipOnButton = false;
            this.btnLove.tbSplit = "%INTERFACE%|Button_Love";
            this.btnLove.tbText = "";
            this.btnLove.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnLove.tbTextColor = System.Drawing.Color.White;
            this.btnLove.tbTextFont = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnLove.tbToolTip = "";
            this.btnLove.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnLove.tbToolTipFont = new System.Drawing.Font("宋体", 9.0f);
            // 
            // btnDownload
            // 
            this.btnDownload.BackColor = System.Drawing.Color.Transparent;
            this.btnDownload.BindingForm = null;
            this.btnDownload.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnDownload.Location = new System.Drawing.Point(0, 0);
            this.btnDownload.Name = "btnDownload";
            this.btnDownload.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btnDownload.Selectable = true;
            this.btnDownload.Size = new System.Drawing.Size(80, 18);
            this.btnDownload.TabIndex = 0;
            this.btnDownload.tbAdriftIconWhenHover = false;
            this.btnDownload.tbAutoSize = false;
            this.btnDownload.tbAutoSizeEx = false;
            this.btnDownload.tbBadgeNumber = 0;
            this.btnDownload.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnDownload.tbIconHoldPlace = true;
            this.btnDownload.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnDownload.tbIconMore = false;
            this.btnDownload.tbIconPlaceText = 0;
            this.btnDownload.tbIconImage = (System.Drawing.Image)GetDownloadImage();
            this.btnDownload.tbIconImageState = ImageState.ThreeState;
            this.btnDownload.tbImageDisabled = null;
            this.btnDownload.tbImageMouseDown = null;
            this.btnDownload.tbImageMouseHover = null;
            this.btnDownload.tbImageMouseLeave = null;
            this.btnDownload.tbShadow = false;
            this.btnDownload.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnDownload.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnDownload.tbShowToolTipOnButton = false;
            this.btnDownload.tbSplit = "%INTERFACE%|Button_DownloadView";
            this.btnDownload.tbText = "";
            this.btnDownload.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnDownload.tbTextColor = System.Drawing.Color.White;
            this.btnDownload.tbTextFont = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnDownload.tbToolTip = "Download_View";
            this.btnDownload.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnDownload.tbToolTipFont = new System.Drawing.Font("宋体", 9.0f);
            // 
            // btnPlayStyle
            // 
            this.btnPlayStyle.BackColor = System.Drawing.Color.Transparent;
            this.btnPlayStyle.BindingForm = null;
            this.btnPlayStyle.Font = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnPlayStyle.Location = new System.Drawing.Point(182, 42);
            this.btnPlayStyle.Name = "btnPlayStyle";
            this.btnPlayStyle.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btnPlayStyle.Selectable = true;
            this.btnPlayStyle.Size = new System.Drawing.Size(19, 18);
            this.btnPlayStyle.TabIndex = 2;
            this.btnPlayStyle.tbAdriftIconWhenHover = false;
            this.btnPlayStyle.tbAutoSize = false;
            this.btnPlayStyle.tbAutoSizeEx = false;
            this.btnPlayStyle.tbBadgeNumber = 0;
            this.btnPlayStyle.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnPlayStyle.tbIconHoldPlace = true;
            this.btnPlayStyle.tbIconImage = null;
            this.btnPlayStyle.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnPlayStyle.tbIconMore = false;
            this.btnPlayStyle.tbIconMouseDown = null;
            this.btnPlayStyle.tbIconMouseHover = null;
            this.btnPlayStyle.tbIconMouseLeave = null;
            this.btnPlayStyle.tbBackgroundImage = (System.Drawing.Image)GetOrderImage();
            this.btnPlayStyle.tbBackgroundImageState = ImageState.ThreeState;
            this.btnPlayStyle.tbShadow = false;
            this.btnPlayStyle.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnPlayStyle.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnPlayStyle.tbShowToolTipOnButton = false;
            this.btnPlayStyle.tbSplit = "%INTERFACE%|Button_PlayStyle";
            this.btnPlayStyle.tbText = "";
            this.btnPlayStyle.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnPlayStyle.tbTextColor = System.Drawing.Color.White;
            this.btnPlayStyle.tbTextFont = new System.Drawing.Font("Tahoma", 9.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnPlayStyle.tbToolTip = "";
            this.btnPlayStyle.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnPlayStyle.tbToolTipFont = new System.Drawing.Font("宋体", 9.0f);
            // 
            // proVoice
            // 
            this.proVoice.BackColor = System.Drawing.Color.Transparent;
            this.proVoice.Location = new System.Drawing.Point(305, 44);
            this.proVoice.Name = "proVoice";
            this.proVoice.Padding = new System.Windows.Forms.Padding(0, 3, 0, 3);
            this.proVoice.Size = new System.Drawing.Size(58, 13);
            this.proVoice.TabIndex = 9;
            this.proVoice.tbDotImage = Welmero.Components.My.Resources.Resources.player_progress_dot1;
            this.proVoice.tbDotImageState = ImageState.ThreeState;
            this.proVoice.tbDownMax = 100;
            this.proVoice.tbDownMin = 0;
            this.proVoice.tbDownValue = 0;
            this.proVoice.tbPlayMax = 100;
            this.proVoice.tbPlayMin = 0;
            this.proVoice.tbPlayValue = 50;
            this.proVoice.tbShowDot = true;
            this.proVoice.tbSplit = "%INTERFACE%|Progress_Voice";
            this.proVoice.Text = "音量";
            // 
            // proProgress
            // 
            this.proProgress.BackColor = System.Drawing.Color.Transparent;
            this.proProgress.Location = new System.Drawing.Point(117, 26);
            this.proProgress.Margin = new System.Windows.Forms.Padding(0);
            this.proProgress.Name = "proProgress";
            this.proProgress.Padding = new System.Windows.Forms.Padding(0, 2, 0, 3);
            this.proProgress.Size = new System.Drawing.Size(245, 10);
            this.proProgress.TabIndex = 5;
            this.proProgress.tbBackgroundImage = (System.Drawing.Image)GetProgressBackgroundImage();
            this.proProgress.tbDotImage = Welmero.Components.My.Resources.Resources.player_progress_dot;
            this.proProgress.tbDotImageState = ImageState.ThreeState;
            this.proProgress.tbDownloadImage = (System.Drawing.Image)GetProgressBackgroundImage();
            this.proProgress.tbDownMax = 100;
            this.proProgress.tbDownMin = 0;
            this.proProgress.tbDownValue = 0;
            this.proProgress.tbPlayImage = (System.Drawing.Image)GetProgressPlayImage();
            this.proProgress.tbPlayMax = 100;
            this.proProgress.tbPlayMin = 0;
            this.proProgress.tbPlayValue = 0;
            this.proProgress.tbShowDot = false;
            this.proProgress.tbSplit = "%INTERFACE%|Progress_Music";
            this.proProgress.Text = "进度条";
            // 
            // lblTitle
            // 
            this.lblTitle.AutoEllipsis = true;
            this.lblTitle.BackColor = System.Drawing.Color.Transparent;
            this.lblTitle.Location = new System.Drawing.Point(117, 8);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.Size = new System.Drawing.Size(206, 16);
            this.lblTitle.TabIndex = 4;
            this.lblTitle.tbAdriftWhenHover = false;
            this.lblTitle.tbAutoEllipsis = true;
            this.lblTitle.tbAutoSize = false;
            this.lblTitle.tbHideImage = false;
            this.lblTitle.tbIconImage = (System.Drawing.Image)GetRadioImage();
            this.lblTitle.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.lblTitle.tbShadow = false;
            this.lblTitle.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.lblTitle.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.lblTitle.tbShowScrolling = true;
            this.lblTitle.Text = "歌曲播放";
            this.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // player
            // 
            this.BackColor = System.Drawing.Color.CornflowerBlue;
            this.Controls.Add(this.lblTime);
            this.Controls.Add(this.btnPlayStyle);
            this.Controls.Add(this.proVoice);
            this.Controls.Add(this.picVoice);
            this.Controls.Add(this.pnlControl);
            this.Controls.Add(this.proProgress);
            this.Controls.Add(this.lblTitle);
            this.Controls.Add(this.pnlMINI);
            this.Controls.Add(this.pnlLRC);
            this.Controls.Add(this.pnlRadio);
            this.ForeColor = System.Drawing.Color.White;
            this.Name = "player";
            this.Size = new System.Drawing.Size(370, 65);
            this.pnlControl.ResumeLayout(false);
            this.pnlMINI.ResumeLayout(false);
            this.pnlLRC.ResumeLayout(false);
            this.mnuPlayStyle.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picVoice)).EndInit();
            this.pnlRadio.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
