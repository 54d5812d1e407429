namespace Welmero.AppUnion
{
    partial class RingMakerForm
    {
        #region Windows Form Designer generated code

        private void BuildLayout()
        {
            this.components = new System.ComponentModel.Container();
            this.hintLabel = new System.Windows.Forms.Label();
            this.endUnitLabel = new System.Windows.Forms.Label();
            this.endLabel = new System.Windows.Forms.Label();
            this.endRingNumeric = new System.Windows.Forms.NumericUpDown();
            this.folderButton = new Welmero.Components.tbButton();
            this.volumeLabel = new System.Windows.Forms.Label();
            this.uploadButton = new Welmero.Components.tbButton();
            this.cancelButton = new Welmero.Components.tbButton();
            this.listenButton = new Welmero.Components.tbButton();
            this.deleteButton = new Welmero.Components.tbButton();
            this.playTimer = new System.Windows.Forms.Timer(this.components);
            this.playButton = new Welmero.Components.tbButton();
            this.uploadMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.setDefaultCheckBox = new System.Windows.Forms.CheckBox();
            this.selectButton = new Welmero.Components.tbButton();
            this.contentPanel = new System.Windows.Forms.Panel();
            this.backgroundPanel = new Welmero.Components.tbPanel();
            this.startTimeNumeric = new System.Windows.Forms.NumericUpDown();
            this.suggestLabel = new System.Windows.Forms.Label();
            this.chooseRingButton = new Welmero.Components.tbButton();
            this.startSeparatorLabel = new System.Windows.Forms.Label();
            this.endSeparatorLabel = new System.Windows.Forms.Label();
            this.secondsLabel = new System.Windows.Forms.Label();
            this.importButton = new Welmero.Components.tbButton();
            this.ringPanel = new tbRingPanel();
            this.endTimeNumeric = new System.Windows.Forms.NumericUpDown();
            this.startRingNumeric = new System.Windows.Forms.NumericUpDown();
            this.undoButton = new Welmero.Components.tbButton();
            this.stopButton = new Welmero.Components.tbButton();
            this.statusLabel = new System.Windows.Forms.Label();
            this.waitPicture = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.endRingNumeric)).BeginInit();
            this.contentPanel.SuspendLayout();
            this.backgroundPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.startTimeNumeric)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.endTimeNumeric)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.startRingNumeric)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.waitPicture)).BeginInit();
            this.SuspendLayout();
            // 
            // hintLabel
            // 
            this.hintLabel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.hintLabel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(11)))), ((int)(((byte)(22)))), ((int)(((byte)(40)))));
            this.hintLabel.ForeColor = System.Drawing.Color.White;
            this.hintLabel.Location = new System.Drawing.Point(24, 61);
            this.hintLabel.Name = "label1";
            this.hintLabel.Size = new System.Drawing.Size(486, 84);
            this.hintLabel.TabIndex = 1;
            this.hintLabel.Text = "label1";
            this.hintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.hintLabel.Click += new System.EventHandler(this.OnHintLabelClick);
            // 
            // endUnitLabel
            // 
            this.endUnitLabel.BackColor = System.Drawing.Color.Transparent;
            this.endUnitLabel.Location = new System.Drawing.Point(309, 233);
            this.endUnitLabel.Name = "label3";
            this.endUnitLabel.Size = new System.Drawing.Size(24, 15);
            this.endUnitLabel.TabIndex = 24;
            this.endUnitLabel.Text = "—";
            this.endUnitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // endLabel
            // 
            this.endLabel.BackColor = System.Drawing.Color.Transparent;
            this.endLabel.Location = new System.Drawing.Point(201, 233);
            this.endLabel.Name = "label6";
            this.endLabel.Size = new System.Drawing.Size(69, 15);
            this.endLabel.TabIndex = 23;
            this.endLabel.Text = "结束：";
            this.endLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // endRingNumeric
            // 
            this.endRingNumeric.Enabled = false;
            this.endRingNumeric.Location = new System.Drawing.Point(271, 230);
            this.endRingNumeric.Name = "numEndRing";
            this.endRingNumeric.Size = new System.Drawing.Size(38, 21);
            this.endRingNumeric.TabIndex = 22;
            this.endRingNumeric.ValueChanged += new System.EventHandler(this.OnEndRingValueChanged);
            // 
            // folderButton
            // 
            this.folderButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.folderButton.BackColor = System.Drawing.Color.Transparent;
            this.folderButton.BindingForm = null;
            this.folderButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.folderButton.Location = new System.Drawing.Point(401, 4);
            this.folderButton.Name = "tbFolderNameButton";
            this.folderButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.folderButton.Selectable = true;
            this.folderButton.Size = new System.Drawing.Size(108, 25);
            this.folderButton.TabIndex = 3;
            this.folderButton.tbAdriftIconWhenHover = false;
            this.folderButton.tbAutoSize = false;
            this.folderButton.tbAutoSizeEx = false;
            this.folderButton.tbBackgroundImage = global::Welmero.Components.My.Resources.Resources.u_btn_4_Toolbar;
            this.folderButton.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.folderButton.tbBadgeNumber = 0;
            this.folderButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.folderButton.tbIconHoldPlace = true;
            this.folderButton.tbIconImage = global::Welmero.Components.My.Resources.Resources.u_icon_1_Folder;
            this.folderButton.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.folderButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.folderButton.tbIconMore = false;
            this.folderButton.tbIconMouseDown = null;
            this.folderButton.tbIconMouseHover = null;
            this.folderButton.tbIconMouseLeave = global::Welmero.Components.My.Resources.Resources.u_icon_1_Folder;
            this.folderButton.tbIconPlaceText = 2;
            this.folderButton.tbImageDisabled = null;
            this.folderButton.tbImageMouseDown = null;
            this.folderButton.tbImageMouseHover = null;
            this.folderButton.tbImageMouseLeave = null;
            this.folderButton.tbShadow = false;
            this.folderButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.folderButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.folderButton.tbShowToolTipOnButton = false;
            this.folderButton.tbSplit = "1, 1, 1, 1";
            this.folderButton.tbText = "临时文件夹";
            this.folderButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.folderButton.tbTextColor = System.Drawing.Color.Black;
            this.folderButton.tbTextColorDisable = System.Drawing.Color.Black;
            this.folderButton.tbTextColorDown = System.Drawing.Color.Black;
            this.folderButton.tbTextColorHover = System.Drawing.Color.Black;
            this.folderButton.tbTextEnable = false;
            this.folderButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.folderButton.tbToolTip = "";
            this.folderButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.folderButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            this.folderButton.Click += new System.EventHandler(this.OnFolderClick);
            // 
            // volumeLabel
            // 
            this.volumeLabel.BackColor = System.Drawing.Color.Transparent;
            this.volumeLabel.Location = new System.Drawing.Point(6, 233);
            this.volumeLabel.Name = "label1";
            this.volumeLabel.Size = new System.Drawing.Size(61, 15);
            this.volumeLabel.TabIndex = 18;
            this.volumeLabel.Text = "音量：";
            this.volumeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // uploadButton
            // 
            this.uploadButton.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.uploadButton.BackColor = System.Drawing.Color.Transparent;
            this.uploadButton.BackgroundImage = global::Welmero.Components.My.Resources.Resources.u_btn_4_Toolbar;
            this.uploadButton.BindingForm = null;
            this.uploadButton.Enabled = false;
            this.uploadButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.uploadButton.Location = new System.Drawing.Point(92, 173);
            this.uploadButton.Name = "btnAdd";
            this.uploadButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.uploadButton.Selectable = true;
            this.uploadButton.Size = new System.Drawing.Size(57, 25);
            this.uploadButton.TabIndex = 4;
            this.uploadButton.Tag = "upload";
            this.uploadButton.tbAdriftIconWhenHover = false;
            this.uploadButton.tbAutoSize = false;
            this.uploadButton.tbAutoSizeEx = false;
            this.uploadButton.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.uploadButton.tbBadgeNumber = 0;
            this.uploadButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.uploadButton.tbIconHoldPlace = true;
            this.uploadButton.tbIconImage = null;
            this.uploadButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.uploadButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.uploadButton.tbIconMore = false;
            this.uploadButton.tbIconMouseDown = null;
            this.uploadButton.tbIconMouseHover = null;
            this.uploadButton.tbIconMouseLeave = null;
            this.uploadButton.tbIconPlaceText = 2;
            this.uploadButton.tbImageDisabled = null;
            this.uploadButton.tbImageMouseDown = null;
            this.uploadButton.tbImageMouseHover = null;
            this.uploadButton.tbImageMouseLeave = null;
            this.uploadButton.tbShadow = false;
            this.uploadButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.uploadButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.uploadButton.tbShowToolTipOnButton = false;
            this.uploadButton.tbSplit = "1, 1, 1, 1";
            this.uploadButton.tbText = "上传";
            this.uploadButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.uploadButton.tbTextColor = System.Drawing.Color.Black;
            this.uploadButton.tbTextColorDisable = System.Drawing.Color.Black;
            this.uploadButton.tbTextColorDown = System.Drawing.Color.Black;
            this.uploadButton.tbTextColorHover = System.Drawing.Color.Black;
            this.uploadButton.tbTextEnable = false;
            this.uploadButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.uploadButton.tbToolTip = "";
            this.uploadButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.uploadButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            this.uploadButton.Click += new System.EventHandler(this.OnUploadClick);
            // 
            // cancelButton
            // 
            this.cancelButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cancelButton.BackColor = System.Drawing.Color.Transparent;
            this.cancelButton.BindingForm = null;
            this.cancelButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.cancelButton.Location = new System.Drawing.Point(453, 327);
            this.cancelButton.Name = "cancelButton";
            this.cancelButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.cancelButton.Selectable = true;
            this.cancelButton.Size = new System.Drawing.Size(68, 25);
            this.cancelButton.TabIndex = 11;
            this.cancelButton.tbAdriftIconWhenHover = false;
            this.cancelButton.tbAutoSize = false;
            this.cancelButton.tbAutoSizeEx = false;
            this.cancelButton.tbBackgroundImage = global::Welmero.Components.My.Resources.Resources.u_btn_4_white;
            this.cancelButton.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.cancelButton.tbBadgeNumber = 0;
            this.cancelButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.cancelButton.tbIconHoldPlace = true;
            this.cancelButton.tbIconImage = null;
            this.cancelButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cancelButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.cancelButton.tbIconMore = false;
            this.cancelButton.tbIconMouseDown = null;
            this.cancelButton.tbIconMouseHover = null;
            this.cancelButton.tbIconMouseLeave = null;
            this.cancelButton.tbIconPlaceText = 2;
            this.cancelButton.tbImageDisabled = null;
            this.cancelButton.tbImageMouseDown = null;
            this.cancelButton.tbImageMouseHover = null;
            this.cancelButton.tbImageMouseLeave = null;
            this.cancelButton.tbShadow = false;
            this.cancelButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.cancelButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.cancelButton.tbShowToolTipOnButton = false;
            this.cancelButton.tbSplit = "1, 1, 1, 1";
            this.cancelButton.tbText = "取消";
            this.cancelButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cancelButton.tbTextColor = System.Drawing.Color.Black;
            this.cancelButton.tbTextColorDisable = System.Drawing.Color.Black;
            this.cancelButton.tbTextColorDown = System.Drawing.Color.Black;
            this.cancelButton.tbTextColorHover = System.Drawing.Color.Black;
            this.cancelButton.tbTextEnable = false;
            this.cancelButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.cancelButton.tbToolTip = "";
            this.cancelButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.cancelButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            this.cancelButton.Click += new System.EventHandler(this.OnCancelButtonClick);
            // 
            // listenButton
            // 
            this.listenButton.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.listenButton.BackColor = System.Drawing.Color.Transparent;
            this.listenButton.BindingForm = null;
            this.listenButton.Enabled = false;
            this.listenButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.listenButton.Location = new System.Drawing.Point(169, 173);
            this.listenButton.Name = "btnUp";
            this.listenButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.listenButton.Selectable = true;
            this.listenButton.Size = new System.Drawing.Size(67, 25);
            this.listenButton.TabIndex = 5;
            this.listenButton.tbAdriftIconWhenHover = false;
            this.listenButton.tbAutoSize = false;
            this.listenButton.tbAutoSizeEx = false;
            this.listenButton.tbBackgroundImage = global::Welmero.Components.My.Resources.Resources.u_btn_4_Toolbar;
            this.listenButton.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.listenButton.tbBadgeNumber = 0;
            this.listenButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.listenButton.tbIconHoldPlace = true;
            this.listenButton.tbIconImage = null;
            this.listenButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.listenButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.listenButton.tbIconMore = false;
            this.listenButton.tbIconMouseDown = null;
            this.listenButton.tbIconMouseHover = null;
            this.listenButton.tbIconMouseLeave = null;
            this.listenButton.tbIconPlaceText = 2;
            this.listenButton.tbImageDisabled = null;
            this.listenButton.tbImageMouseDown = null;
            this.listenButton.tbImageMouseHover = null;
            this.listenButton.tbImageMouseLeave = null;
            this.listenButton.tbShadow = false;
            this.listenButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.listenButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.listenButton.tbShowToolTipOnButton = false;
            this.listenButton.tbSplit = "1, 1, 1, 1";
            this.listenButton.tbText = "试听";
            this.listenButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.listenButton.tbTextColor = System.Drawing.Color.Black;
            this.listenButton.tbTextColorDisable = System.Drawing.Color.Black;
            this.listenButton.tbTextColorDown = System.Drawing.Color.Black;
            this.listenButton.tbTextColorHover = System.Drawing.Color.Black;
            this.listenButton.tbTextEnable = false;
            this.listenButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.listenButton.tbToolTip = "";
            this.listenButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.listenButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            this.listenButton.Click += new System.EventHandler(this.OnListenClick);
            // 
            // deleteButton
            // 
            this.deleteButton.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.deleteButton.BackColor = System.Drawing.Color.Transparent;
            this.deleteButton.BackgroundImage = global::Welmero.Components.My.Resources.Resources.u_btn_4_Toolbar;
            this.deleteButton.BindingForm = null;
            this.deleteButton.Enabled = false;
            this.deleteButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.deleteButton.Location = new System.Drawing.Point(333, 173);
            this.deleteButton.Name = "btnDel";
            this.deleteButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.deleteButton.Selectable = true;
            this.deleteButton.Size = new System.Drawing.Size(57, 25);
            this.deleteButton.TabIndex = 28;
            this.deleteButton.Tag = "delete";
            this.deleteButton.tbAdriftIconWhenHover = false;
            this.deleteButton.tbAutoSize = false;
            this.deleteButton.tbAutoSizeEx = false;
            this.deleteButton.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.deleteButton.tbBadgeNumber = 0;
            this.deleteButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.deleteButton.tbIconHoldPlace = true;
            this.deleteButton.tbIconImage = null;
            this.deleteButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.deleteButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.deleteButton.tbIconMore = false;
            this.deleteButton.tbIconMouseDown = null;
            this.deleteButton.tbIconMouseHover = null;
            this.deleteButton.tbIconMouseLeave = null;
            this.deleteButton.tbIconPlaceText = 2;
            this.deleteButton.tbImageDisabled = null;
            this.deleteButton.tbImageMouseDown = null;
            this.deleteButton.tbImageMouseHover = null;
            this.deleteButton.tbImageMouseLeave = null;
            this.deleteButton.tbShadow = false;
            this.deleteButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.deleteButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.deleteButton.tbShowToolTipOnButton = false;
            this.deleteButton.tbSplit = "1, 1, 1, 1";
            this.deleteButton.tbText = "删除";
            this.deleteButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.deleteButton.tbTextColor = System.Drawing.Color.Black;
            this.deleteButton.tbTextColorDisable = System.Drawing.Color.Black;
            this.deleteButton.tbTextColorDown = System.Drawing.Color.Black;
            this.deleteButton.tbTextColorHover = System.Drawing.Color.Black;
            this.deleteButton.tbTextEnable = false;
            this.deleteButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.deleteButton.tbToolTip = "";
            this.deleteButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.deleteButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            this.deleteButton.Click += new System.EventHandler(this.OnDeleteClick);
            // 
            // playTimer
            // 
            this.playTimer.Interval = 500;
            this.playTimer.Tick += new System.EventHandler(this.OnPlayTimerTick);
            // 
            // playButton
            // 
            this.playButton.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.playButton.BackColor = System.Drawing.Color.Transparent;
            this.playButton.BackgroundImage = global::Welmero.Components.My.Resources.Resources.u_btn_4_Toolbar;
            this.playButton.BindingForm = null;
            this.playButton.Enabled = false;
            this.playButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.playButton.Location = new System.Drawing.Point(251, 173);
            this.playButton.Name = "btnPlay";
            this.playButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.playButton.Selectable = true;
            this.playButton.Size = new System.Drawing.Size(67, 25);
            this.playButton.TabIndex = 6;
            this.playButton.tbAdriftIconWhenHover = false;
            this.playButton.tbAutoSize = false;
            this.playButton.tbAutoSizeEx = false;
            this.playButton.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.playButton.tbBadgeNumber = 0;
            this.playButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.playButton.tbIconHoldPlace = true;
            this.playButton.tbIconImage = null;
            this.playButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.playButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.playButton.tbIconMore = false;
            this.playButton.tbIconMouseDown = null;
            this.playButton.tbIconMouseHover = null;
            this.playButton.tbIconMouseLeave = null;
            this.playButton.tbIconPlaceText = 2;
            this.playButton.tbImageDisabled = null;
            this.playButton.tbImageMouseDown = null;
            this.playButton.tbImageMouseHover = null;
            this.playButton.tbImageMouseLeave = null;
            this.playButton.tbShadow = false;
            this.playButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.playButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.playButton.tbShowToolTipOnButton = false;
            this.playButton.tbSplit = "1, 1, 1, 1";
            this.playButton.tbText = "选择文件";
            this.playButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.playButton.tbTextColor = System.Drawing.Color.Black;
            this.playButton.tbTextColorDisable = System.Drawing.Color.Black;
            this.playButton.tbTextColorDown = System.Drawing.Color.Black;
            this.playButton.tbTextColorHover = System.Drawing.Color.Black;
            this.playButton.tbTextEnable = false;
            this.playButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.playButton.tbToolTip = "";
            this.playButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.playButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            this.playButton.Click += new System.EventHandler(this.OnPlayClick);
            // 
            // uploadMenu
            // 
            this.uploadMenu.Name = "cmsUpload";
            this.uploadMenu.Size = new System.Drawing.Size(61, 4);
            // 
            // setDefaultCheckBox
            // 
            this.setDefaultCheckBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.setDefaultCheckBox.AutoSize = true;
            this.setDefaultCheckBox.BackColor = System.Drawing.Color.Transparent;
            this.setDefaultCheckBox.Checked = true;
            this.setDefaultCheckBox.CheckState = System.Windows.Forms.CheckState.Checked;
            this.setDefaultCheckBox.Location = new System.Drawing.Point(24, 291);
            this.setDefaultCheckBox.Name = "cbSetDefaultRingtone";
            this.setDefaultCheckBox.Size = new System.Drawing.Size(96, 16);
            this.setDefaultCheckBox.TabIndex = 7;
            this.setDefaultCheckBox.Text = "设置默认铃声";
            this.setDefaultCheckBox.UseVisualStyleBackColor = false;
            // 
            // selectButton
            // 
            this.selectButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.selectButton.BackColor = System.Drawing.Color.Transparent;
            this.selectButton.tbBackgroundImage = global::Welmero.Components.My.Resources.Resources.u_btn_4_blue;
            this.selectButton.BindingForm = null;
            this.selectButton.Enabled = false;
            this.selectButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.selectButton.Location = new System.Drawing.Point(247, 327);
            this.selectButton.Name = "okButton";
            this.selectButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.selectButton.Selectable = true;
            this.selectButton.Size = new System.Drawing.Size(94, 25);
            this.selectButton.TabIndex = 9;
            this.selectButton.tbAdriftIconWhenHover = false;
            this.selectButton.tbAutoSize = false;
            this.selectButton.tbAutoSizeEx = false;
            this.selectButton.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.selectButton.tbBadgeNumber = 0;
            this.selectButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.selectButton.tbIconHoldPlace = true;
            this.selectButton.tbIconImage = null;
            this.selectButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.selectButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.selectButton.tbIconMore = false;
            this.selectButton.tbIconMouseDown = null;
            this.selectButton.tbIconMouseHover = null;
            this.selectButton.tbIconMouseLeave = null;
            this.selectButton.tbIconPlaceText = 2;
            this.selectButton.tbImageDisabled = null;
            this.selectButton.tbImageMouseDown = null;
            this.selectButton.tbImageMouseHover = null;
            this.selectButton.tbImageMouseLeave = null;
            this.selectButton.tbShadow = false;
            this.selectButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.selectButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.selectButton.tbShowToolTipOnButton = false;
            this.selectButton.tbSplit = "1, 1, 1, 1";
            this.selectButton.tbText = "确定";
            this.selectButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.selectButton.tbTextColor = System.Drawing.Color.White;
            this.selectButton.tbTextColorDisable = System.Drawing.Color.White;
            this.selectButton.tbTextColorDown = System.Drawing.Color.White;
            this.selectButton.tbTextColorHover = System.Drawing.Color.White;
            this.selectButton.tbTextEnable = false;
            this.selectButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.selectButton.tbToolTip = "";
            this.selectButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.selectButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            this.selectButton.Click += new System.EventHandler(this.OnSelectClick);
            // 
            // contentPanel
            // 
            this.contentPanel.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.contentPanel.BackColor = System.Drawing.Color.White;
            this.contentPanel.Controls.Add(this.backgroundPanel);
            this.contentPanel.Controls.Add(this.waitPicture);
            this.contentPanel.Controls.Add(this.endSeparatorLabel);
            this.contentPanel.Controls.Add(this.folderButton);
            this.contentPanel.Controls.Add(this.undoButton);
            this.contentPanel.Controls.Add(this.deleteButton);
            this.contentPanel.Controls.Add(this.secondsLabel);
            this.contentPanel.Controls.Add(this.endTimeNumeric);
            this.contentPanel.Controls.Add(this.endUnitLabel);
            this.contentPanel.Controls.Add(this.endLabel);
            this.contentPanel.Controls.Add(this.uploadButton);
            this.contentPanel.Controls.Add(this.endRingNumeric);
            this.contentPanel.Controls.Add(this.listenButton);
            this.contentPanel.Controls.Add(this.playButton);
            this.contentPanel.Controls.Add(this.startTimeNumeric);
            this.contentPanel.Controls.Add(this.setDefaultCheckBox);
            this.contentPanel.Controls.Add(this.startSeparatorLabel);
            this.contentPanel.Controls.Add(this.volumeLabel);
            this.contentPanel.Controls.Add(this.selectButton);
            this.contentPanel.Controls.Add(this.startRingNumeric);
            this.contentPanel.Controls.Add(this.importButton);
            this.contentPanel.Controls.Add(this.suggestLabel);
            this.contentPanel.Controls.Add(this.cancelButton);
            this.contentPanel.Controls.Add(this.hintLabel);
            this.contentPanel.Controls.Add(this.ringPanel);
            this.contentPanel.Controls.Add(this.statusLabel);
            this.contentPanel.Location = new System.Drawing.Point(1, 31);
            this.contentPanel.Name = "panel1";
            this.contentPanel.Size = new System.Drawing.Size(534, 354);
            this.contentPanel.TabIndex = 27;
            // 
            // backgroundPanel
            // 
            this.backgroundPanel.Controls.Add(this.chooseRingButton);
            this.backgroundPanel.Location = new System.Drawing.Point(10, 3);
            this.backgroundPanel.Name = "tbPanelBackground";
            this.backgroundPanel.Size = new System.Drawing.Size(515, 348);
            this.backgroundPanel.SizeMode = Welmero.Components.tbPanel.tbSizeMode.StretchImage;
            this.backgroundPanel.TabIndex = 32;
            this.backgroundPanel.tbBackgroundImage = null;
            this.backgroundPanel.tbShowWatermark = false;
            this.backgroundPanel.tbSplit = "1, 1, 1, 1";
            this.backgroundPanel.tbWatermark = null;
            this.backgroundPanel.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft;
            this.backgroundPanel.tbWatermarkLocation = new System.Drawing.Point(0, 0);
            // 
            // startTimeNumeric
            // 
            this.startTimeNumeric.Enabled = false;
            this.startTimeNumeric.Location = new System.Drawing.Point(132, 230);
            this.startTimeNumeric.Name = "numStartTime";
            this.startTimeNumeric.Size = new System.Drawing.Size(38, 21);
            this.startTimeNumeric.TabIndex = 20;
            this.startTimeNumeric.ValueChanged += new System.EventHandler(this.OnStartTimeValueChanged);
            // 
            // suggestLabel
            // 
            this.suggestLabel.AutoSize = true;
            this.suggestLabel.BackColor = System.Drawing.Color.Transparent;
            this.suggestLabel.Location = new System.Drawing.Point(403, 234);
            this.suggestLabel.Name = "label8";
            this.suggestLabel.Size = new System.Drawing.Size(101, 12);
            this.suggestLabel.TabIndex = 15;
            this.suggestLabel.Text = "您可以将其设为 ";
            // 
            // chooseRingButton
            // 
            this.chooseRingButton.BackColor = System.Drawing.Color.Transparent;
            this.chooseRingButton.BindingForm = null;
            this.chooseRingButton.Font = new System.Drawing.Font("微软雅黑", 15F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.chooseRingButton.Location = new System.Drawing.Point(156, 133);
            this.chooseRingButton.Name = "btnSelect";
            this.chooseRingButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.chooseRingButton.Selectable = true;
            this.chooseRingButton.Size = new System.Drawing.Size(196, 72);
            this.chooseRingButton.TabIndex = 0;
            this.chooseRingButton.tbAdriftIconWhenHover = false;
            this.chooseRingButton.tbAutoSize = false;
            this.chooseRingButton.tbAutoSizeEx = false;
            this.chooseRingButton.tbBackgroundImage = ((System.Drawing.Image)(this.GetBlueButton3Image()));
            this.chooseRingButton.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState;
            this.chooseRingButton.tbBadgeNumber = 0;
            this.chooseRingButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.chooseRingButton.tbIconHoldPlace = true;
            this.chooseRingButton.tbIconImage = null;
            this.chooseRingButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.chooseRingButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.chooseRingButton.tbIconMore = false;
            this.chooseRingButton.tbIconMouseDown = null;
            this.chooseRingButton.tbIconMouseHover = null;
            this.chooseRingButton.tbIconMouseLeave = null;
            this.chooseRingButton.tbIconPlaceText = 2;
            this.chooseRingButton.tbImageDisabled = null;
            this.chooseRingButton.tbImageMouseDown = null;
            this.chooseRingButton.tbImageMouseHover = null;
            this.chooseRingButton.tbImageMouseLeave = null;
            this.chooseRingButton.tbShadow = false;
            this.chooseRingButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.chooseRingButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.chooseRingButton.tbShowToolTipOnButton = false;
            this.chooseRingButton.tbSplit = "1, 1, 1, 1";
            this.chooseRingButton.tbText = "选择铃声";
            this.chooseRingButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.chooseRingButton.tbTextColor = System.Drawing.Color.White;
            this.chooseRingButton.tbTextColorDisable = System.Drawing.Color.White;
            this.chooseRingButton.tbTextColorDown = System.Drawing.Color.White;
            this.chooseRingButton.tbTextColorHover = System.Drawing.Color.White;
            this.chooseRingButton.tbTextEnable = false;
            this.chooseRingButton.tbTextFont = new System.Drawing.Font("微软雅黑", 15F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.chooseRingButton.tbToolTip = "";
            this.chooseRingButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.chooseRingButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.chooseRingButton.Click += new System.EventHandler(this.OnCancelClick);
            // 
            // startSeparatorLabel
            // 
            this.startSeparatorLabel.BackColor = System.Drawing.Color.Transparent;
            this.startSeparatorLabel.Location = new System.Drawing.Point(106, 233);
            this.startSeparatorLabel.Name = "label5";
            this.startSeparatorLabel.Size = new System.Drawing.Size(25, 15);
            this.startSeparatorLabel.TabIndex = 19;
            this.startSeparatorLabel.Text = "—";
            this.startSeparatorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // endSeparatorLabel
            // 
            this.endSeparatorLabel.BackColor = System.Drawing.Color.Transparent;
            this.endSeparatorLabel.Location = new System.Drawing.Point(171, 233);
            this.endSeparatorLabel.Name = "label2";
            this.endSeparatorLabel.Size = new System.Drawing.Size(25, 15);
            this.endSeparatorLabel.TabIndex = 21;
            this.endSeparatorLabel.Text = "—";
            this.endSeparatorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // secondsLabel
            // 
            this.secondsLabel.BackColor = System.Drawing.Color.Transparent;
            this.secondsLabel.Location = new System.Drawing.Point(374, 233);
            this.secondsLabel.Name = "label9";
            this.secondsLabel.Size = new System.Drawing.Size(24, 15);
            this.secondsLabel.TabIndex = 26;
            this.secondsLabel.Text = "秒)";
            this.secondsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // importButton
            // 
            this.importButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.importButton.BackColor = System.Drawing.Color.Transparent;
            this.importButton.BindingForm = null;
            this.importButton.Enabled = false;
            this.importButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.importButton.Location = new System.Drawing.Point(350, 327);
            this.importButton.Name = "applyButton";
            this.importButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.importButton.Selectable = true;
            this.importButton.Size = new System.Drawing.Size(94, 25);
            this.importButton.TabIndex = 10;
            this.importButton.tbAdriftIconWhenHover = false;
            this.importButton.tbAutoSize = false;
            this.importButton.tbAutoSizeEx = false;
            this.importButton.tbBackgroundImage = ((System.Drawing.Image)(this.GetBlueButton4Image()));
            this.importButton.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.importButton.tbBadgeNumber = 0;
            this.importButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.importButton.tbIconHoldPlace = true;
            this.importButton.tbIconImage = null;
            this.importButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.importButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.importButton.tbIconMore = false;
            this.importButton.tbIconMouseDown = null;
            this.importButton.tbIconMouseHover = null;
            this.importButton.tbIconMouseLeave = null;
            this.importButton.tbIconPlaceText = 2;
            this.importButton.tbImageDisabled = null;
            this.importButton.tbImageMouseDown = null;
            this.importButton.tbImageMouseHover = null;
            this.importButton.tbImageMouseLeave = null;
            this.importButton.tbShadow = false;
            this.importButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.importButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.importButton.tbShowToolTipOnButton = false;
            this.importButton.tbSplit = "1, 1, 1, 1";
            this.importButton.tbText = "应用设置";
            this.importButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.importButton.tbTextColor = System.Drawing.Color.White;
            this.importButton.tbTextColorDisable = System.Drawing.Color.White;
            this.importButton.tbTextColorDown = System.Drawing.Color.White;
            this.importButton.tbTextColorHover = System.Drawing.Color.White;
            this.importButton.tbTextEnable = false;
            this.importButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.importButton.tbToolTip = "";
            this.importButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.importButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            this.importButton.Click += new System.EventHandler(this.OnImportClick);
            // 
            // ringPanel
            // 
            this.ringPanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.ringPanel.BackColor = System.Drawing.Color.Transparent;
            this.ringPanel.BackColorSelect = System.Drawing.Color.FromArgb(((int)(((byte)(11)))), ((int)(((byte)(22)))), ((int)(((byte)(40)))));
            this.ringPanel.EndText = "";
            this.ringPanel.ndEndTime = 30;
            this.ringPanel.Location = new System.Drawing.Point(24, 31);
            this.ringPanel.ndMusicLength = 30;
            this.ringPanel.Name = "tbRingPanel1";
            this.ringPanel.ndIsPlay = false;
            this.ringPanel.Size = new System.Drawing.Size(486, 134);
            this.ringPanel.StartText = "";
            this.ringPanel.ndStartTime = 30;
            this.ringPanel.TabIndex = 0;
            this.ringPanel.Visible = false;
            this.ringPanel.TimeChange += new tbRingPanel.TimeChanged(this.OnRingTimeChange);
            this.ringPanel.PlayTimeChange += new tbRingPanel.PlayTimeChanged(this.OnRingPlayTimeChange);
            // 
            // endTimeNumeric
            // 
            this.endTimeNumeric.Enabled = false;
            this.endTimeNumeric.Location = new System.Drawing.Point(335, 230);
            this.endTimeNumeric.Name = "numEndTime";
            this.endTimeNumeric.Size = new System.Drawing.Size(38, 21);
            this.endTimeNumeric.TabIndex = 25;
            this.endTimeNumeric.ValueChanged += new System.EventHandler(this.OnEndTimeValueChanged);
            // 
            // startRingNumeric
            // 
            this.startRingNumeric.Enabled = false;
            this.startRingNumeric.Location = new System.Drawing.Point(68, 230);
            this.startRingNumeric.Name = "numStartRing";
            this.startRingNumeric.Size = new System.Drawing.Size(38, 21);
            this.startRingNumeric.TabIndex = 16;
            this.startRingNumeric.ValueChanged += new System.EventHandler(this.OnStartRingValueChanged);
            // 
            // undoButton
            // 
            this.undoButton.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.undoButton.BackColor = System.Drawing.Color.Transparent;
            this.undoButton.BindingForm = null;
            this.undoButton.Enabled = false;
            this.undoButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.undoButton.Location = new System.Drawing.Point(401, 173);
            this.undoButton.Name = "btnSelectRing";
            this.undoButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.undoButton.Selectable = true;
            this.undoButton.Size = new System.Drawing.Size(57, 25);
            this.undoButton.TabIndex = 29;
            this.undoButton.Tag = "selectRing";
            this.undoButton.tbAdriftIconWhenHover = false;
            this.undoButton.tbAutoSize = false;
            this.undoButton.tbAutoSizeEx = false;
            this.undoButton.tbBackgroundImage = global::Welmero.Components.My.Resources.Resources.u_btn_4_Toolbar;
            this.undoButton.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.undoButton.tbBadgeNumber = 0;
            this.undoButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.undoButton.tbIconHoldPlace = true;
            this.undoButton.tbIconImage = null;
            this.undoButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.undoButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.undoButton.tbIconMore = false;
            this.undoButton.tbIconMouseDown = null;
            this.undoButton.tbIconMouseHover = null;
            this.undoButton.tbIconMouseLeave = null;
            this.undoButton.tbIconPlaceText = 2;
            this.undoButton.tbImageDisabled = null;
            this.undoButton.tbImageMouseDown = null;
            this.undoButton.tbImageMouseHover = null;
            this.undoButton.tbImageMouseLeave = null;
            this.undoButton.tbShadow = false;
            this.undoButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.undoButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.undoButton.tbShowToolTipOnButton = false;
            this.undoButton.tbSplit = "1, 1, 1, 1";
            this.undoButton.tbText = "本地铃声库";
            this.undoButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.undoButton.tbTextColor = System.Drawing.Color.Black;
            this.undoButton.tbTextColorDisable = System.Drawing.Color.Black;
            this.undoButton.tbTextColorDown = System.Drawing.Color.Black;
            this.undoButton.tbTextColorHover = System.Drawing.Color.Black;
            this.undoButton.tbTextEnable = false;
            this.undoButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.undoButton.tbToolTip = "";
            this.undoButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.undoButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            this.undoButton.Click += new System.EventHandler(this.OnUndoClick);
            // 
            // stopButton
            // 
            this.stopButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.stopButton.AutoSize = true;
            this.stopButton.BackColor = System.Drawing.Color.Transparent;
            this.stopButton.BindingForm = null;
            this.stopButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.stopButton.Location = new System.Drawing.Point(510, 2);
            this.stopButton.Name = "btnThis";
            this.stopButton.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.stopButton.Selectable = true;
            this.stopButton.Size = new System.Drawing.Size(24, 24);
            this.stopButton.TabIndex = 14;
            this.stopButton.TabStop = false;
            this.stopButton.tbAdriftIconWhenHover = false;
            this.stopButton.tbAutoSize = true;
            this.stopButton.tbAutoSizeEx = false;
            this.stopButton.tbBackgroundImage = ((System.Drawing.Image)(this.GetCloseButtonImage()));
            this.stopButton.tbBackgroundImageState = Welmero.Components.ImageState.ThreeState;
            this.stopButton.tbBadgeNumber = 0;
            this.stopButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.stopButton.tbIconHoldPlace = true;
            this.stopButton.tbIconImage = null;
            this.stopButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.stopButton.tbIconImageState = Welmero.Components.ImageState.OneState;
            this.stopButton.tbIconMore = false;
            this.stopButton.tbIconMouseDown = null;
            this.stopButton.tbIconMouseHover = null;
            this.stopButton.tbIconMouseLeave = null;
            this.stopButton.tbIconPlaceText = 2;
            this.stopButton.tbImageDisabled = null;
            this.stopButton.tbImageMouseDown = null;
            this.stopButton.tbImageMouseHover = null;
            this.stopButton.tbImageMouseLeave = null;
            this.stopButton.tbShadow = false;
            this.stopButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.stopButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.stopButton.tbShowToolTipOnButton = false;
            this.stopButton.tbSplit = "1, 1, 1, 1";
            this.stopButton.tbText = "";
            this.stopButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.stopButton.tbTextColor = System.Drawing.Color.White;
            this.stopButton.tbTextColorDisable = System.Drawing.Color.White;
            this.stopButton.tbTextColorDown = System.Drawing.Color.White;
            this.stopButton.tbTextColorHover = System.Drawing.Color.White;
            this.stopButton.tbTextEnable = false;
            this.stopButton.tbTextFont = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.stopButton.tbToolTip = "";
            this.stopButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.stopButton.tbToolTipFont = new System.Drawing.Font("宋体", 9F);
            // 
            // statusLabel
            // 
            this.statusLabel.BackColor = System.Drawing.Color.Transparent;
            this.statusLabel.Location = new System.Drawing.Point(32, 332);
            this.statusLabel.Name = "label4";
            this.statusLabel.Size = new System.Drawing.Size(213, 15);
            this.statusLabel.TabIndex = 30;
            this.statusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // waitPicture
            // 
            this.waitPicture.Image = global::Welmero.Components.My.Resources.Resources.u_gif_Ringtone;
            this.waitPicture.Location = new System.Drawing.Point(12, 329);
            this.waitPicture.Name = "pictureBox1";
            this.waitPicture.Size = new System.Drawing.Size(22, 20);
            this.waitPicture.TabIndex = 31;
            this.waitPicture.TabStop = false;
            this.waitPicture.Visible = false;
            // 
            // RingMakerForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(536, 405);
            this.Controls.Add(this.stopButton);
            this.Controls.Add(this.contentPanel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "RingMakerForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.tbGuiBackground = global::Welmero.Components.My.Resources.Resources.u_form_bg_sub;
            this.tbHoldOnTimer = 3;
            this.tbShowTitleOnForm = true;
            this.tbShowWatermark = true;
            this.Text = "建行彩铃设置向导";
            ((System.ComponentModel.ISupportInitialize)(this.endRingNumeric)).EndInit();
            this.contentPanel.ResumeLayout(false);
            this.contentPanel.PerformLayout();
            this.backgroundPanel.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.startTimeNumeric)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.endTimeNumeric)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.startRingNumeric)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.waitPicture)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
