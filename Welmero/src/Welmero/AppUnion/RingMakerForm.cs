using System;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Text;
using System.Windows.Forms;
using Welmero.Components;
using Welmero.AppUnion.Components;

namespace Welmero.AppUnion
{
    /// <summary>
    /// 彩铃制作窗口
    /// </summary>
    public partial class RingMakerForm : tbBaseGuiForm
    {
        #region Windows 窗体设计器生成的代码

        /// <summary>
        /// 设计器支持所需的方法 - 不要
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(RingMakerForm));
            this.label_determine = new System.Windows.Forms.Label();
            this.FileNameLabel = new System.Windows.Forms.Label();
            this.ImportMusicButton = new Welmero.Components.tbButton();
            this.groupBox = new Welmero.Components.tbButton();
            this.groupBox1 = new Welmero.Components.tbButton();
            this.groupBox2 = new Welmero.Components.tbButton();
            this.TimeCheckBox = new System.Windows.Forms.CheckBox();
            this.FullRangeCheckBox = new System.Windows.Forms.CheckBox();
            this.cancelSilence = new Welmero.Components.tbButton();
            this.muteNow = new Welmero.Components.tbButton();
            this.time = new Welmero.Components.tbButton();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.label7 = new Welmero.Components.tbButton();
            this.ElapsedLabel = new System.Windows.Forms.Label();
            this.ElapsedMinutesBox = new System.Windows.Forms.NumericUpDown();
            this.StartTimeLabel = new System.Windows.Forms.Label();
            this.StartMinuteUnitLabel = new System.Windows.Forms.Label();
            this.ElapsedSecondsBox = new System.Windows.Forms.NumericUpDown();
            this.StartSecondUnitLabel = new System.Windows.Forms.Label();
            this.DurationSecondUnitLabel = new System.Windows.Forms.Label();
            this.TotalSecondsBox = new System.Windows.Forms.NumericUpDown();
            this.DurationMinuteUnitLabel = new System.Windows.Forms.Label();
            this.DurationLabel = new System.Windows.Forms.Label();
            this.TotalMinutesBox = new System.Windows.Forms.NumericUpDown();
            this.contextMenuStripbrn = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.panel_parent = new System.Windows.Forms.Panel();
            this.PlaybackPanel = new tbRingPanel();
            ((System.ComponentModel.ISupportInitialize)(this.ElapsedMinutesBox)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ElapsedSecondsBox)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TotalSecondsBox)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TotalMinutesBox)).BeginInit();
            this.panel_parent.SuspendLayout();
            this.SuspendLayout();
            // 
            // label_determine
            // 
            this.label_determine.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_determine.BackColor = System.Drawing.Color.FromArgb(20, 40, 65);
            this.label_determine.ForeColor = System.Drawing.Color.White;
            this.label_determine.Location = new System.Drawing.Point(24, 56);
            this.label_determine.Name = AppResources.StringTable.GetString(43540);
            this.label_determine.Size = new System.Drawing.Size(480, 80);
            this.label_determine.TabIndex = 1;
            this.label_determine.Text = AppResources.StringTable.GetString(43574);
            this.label_determine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // FileNameLabel
            // 
            this.FileNameLabel.AutoSize = true;
            this.FileNameLabel.BackColor = System.Drawing.Color.Transparent;
            this.FileNameLabel.Location = new System.Drawing.Point(18, 13);
            this.FileNameLabel.Name = AppResources.StringTable.GetString(43602);
            this.FileNameLabel.Size = new System.Drawing.Size(53, 12);
            this.FileNameLabel.TabIndex = 2;
            this.FileNameLabel.Text = AppResources.StringTable.GetString(43628);
            // 
            // ImportMusicButton
            // 
            this.ImportMusicButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.ImportMusicButton.BackColor = System.Drawing.Color.Transparent;
            this.ImportMusicButton.BindingForm = null;
            this.ImportMusicButton.Font = new System.Drawing.Font(AppResources.StringTable.GetString(43648), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.ImportMusicButton.Location = new System.Drawing.Point(407, 8);
            this.ImportMusicButton.Name = AppResources.StringTable.GetString(43656);
            this.ImportMusicButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.ImportMusicButton.Selectable = true;
            this.ImportMusicButton.Size = new System.Drawing.Size(108, 23);
            this.ImportMusicButton.TabIndex = 3;
            this.ImportMusicButton.tbAdriftIconWhenHover = false;
            this.ImportMusicButton.tbAutoSize = false;
            this.ImportMusicButton.tbAutoSizeEx = false;
            this.ImportMusicButton.tbBadgeNumber = 0;
            this.ImportMusicButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.ImportMusicButton.tbIconHoldPlace = true;
            this.ImportMusicButton.tbIconImage = (System.Drawing.Image)GetMusicImportFolderImage();
            this.ImportMusicButton.tbIconImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.ImportMusicButton.tbIconMore = false;
            this.ImportMusicButton.tbIconMouseDown = null;
            this.ImportMusicButton.tbIconMouseHover = null;
            this.ImportMusicButton.tbIconMouseLeave = (System.Drawing.Image)GetMusicImportFolderImage();
            this.ImportMusicButton.tbIconPlaceText = 5;
            this.ImportMusicButton.tbIconThreeState = null;
            this.ImportMusicButton.tbImageDisabled = null;
            this.ImportMusicButton.tbImageMouseDown = (System.Drawing.Image)GetButtonMouseDownImage();
            this.ImportMusicButton.tbImageMouseHover = global::Welmero.Components.My.Resources.Resources.button_mousemove;
            this.ImportMusicButton.tbImageMouseLeave = null;
            this.ImportMusicButton.tbMouseImageFourState = null;
            this.ImportMusicButton.tbMouseImageThreeState = null;
            this.ImportMusicButton.tbShadow = false;
            this.ImportMusicButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.ImportMusicButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.ImportMusicButton.tbShowToolTipOnButton = false;
            this.ImportMusicButton.tbSplit = AppResources.StringTable.GetString(43692);
            this.ImportMusicButton.tbText = AppResources.StringTable.GetString(43710);
            this.ImportMusicButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.ImportMusicButton.tbTextColor = System.Drawing.Color.Black;
            this.ImportMusicButton.tbTextFont = new System.Drawing.Font(AppResources.StringTable.GetString(43726), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.ImportMusicButton.tbToolTip = "";
            this.ImportMusicButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.ImportMusicButton.tbToolTipFont = new System.Drawing.Font(AppResources.StringTable.GetString(43734), 9F);
            this.ImportMusicButton.Click += new System.EventHandler(this.ImportMusicButton_Click);
            // 
            // groupBox
            // 
            this.groupBox.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.groupBox.BackColor = System.Drawing.Color.Transparent;
            this.groupBox.BindingForm = null;
            SetButtonEnabledState(this.groupBox, false);
            this.groupBox.Font = new System.Drawing.Font(AppResources.StringTable.GetString(43742), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.groupBox.Location = new System.Drawing.Point(151, 163);
            this.groupBox.Name = AppResources.StringTable.GetString(43750);
            this.groupBox.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.groupBox.Selectable = true;
            this.groupBox.Size = new System.Drawing.Size(57, 23);
            this.groupBox.TabIndex = 4;
            this.groupBox.Tag = AppResources.StringTable.GetString(43768);
            this.groupBox.tbAdriftIconWhenHover = false;
            this.groupBox.tbAutoSize = false;
            this.groupBox.tbAutoSizeEx = false;
            this.groupBox.tbBadgeNumber = 0;
            this.groupBox.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.groupBox.tbIconHoldPlace = true;
            this.groupBox.tbIconImage = null;
            this.groupBox.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.groupBox.tbIconMore = false;
            this.groupBox.tbIconMouseDown = null;
            this.groupBox.tbIconMouseHover = null;
            this.groupBox.tbIconMouseLeave = null;
            this.groupBox.tbIconPlaceText = 5;
            this.groupBox.tbIconThreeState = null;
            this.groupBox.tbImageDisabled = null;
            this.groupBox.tbImageMouseDown = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(43780))));
            this.groupBox.tbImageMouseHover = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(43832))));
            this.groupBox.tbImageMouseLeave = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(43886))));
            this.groupBox.tbMouseImageFourState = null;
            this.groupBox.tbMouseImageThreeState = (System.Drawing.Image)GetButtonCenterImageResource();
            this.groupBox.tbShadow = false;
            this.groupBox.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.groupBox.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.groupBox.tbShowToolTipOnButton = false;
            this.groupBox.tbSplit = AppResources.StringTable.GetString(43940);
            this.groupBox.tbText = AppResources.StringTable.GetString(43958);
            this.groupBox.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.groupBox.tbTextColor = System.Drawing.Color.Black;
            this.groupBox.tbTextFont = new System.Drawing.Font(AppResources.StringTable.GetString(43966), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.groupBox.tbToolTip = "";
            this.groupBox.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.groupBox.tbToolTipFont = new System.Drawing.Font(AppResources.StringTable.GetString(43974), 9F);
            this.groupBox.Click += new System.EventHandler(this.groupBox_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.groupBox1.BackColor = System.Drawing.Color.Transparent;
            this.groupBox1.BindingForm = null;
            SetButtonEnabledState(this.groupBox1, false);
            this.groupBox1.Font = new System.Drawing.Font(AppResources.StringTable.GetString(43982), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.groupBox1.Location = new System.Drawing.Point(228, 163);
            this.groupBox1.Name = AppResources.StringTable.GetString(43990);
            this.groupBox1.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.groupBox1.Selectable = true;
            this.groupBox1.Size = new System.Drawing.Size(67, 23);
            this.groupBox1.TabIndex = 5;
            this.groupBox1.tbAdriftIconWhenHover = false;
            this.groupBox1.tbAutoSize = false;
            this.groupBox1.tbAutoSizeEx = false;
            this.groupBox1.tbBadgeNumber = 0;
            this.groupBox1.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.groupBox1.tbIconHoldPlace = true;
            this.groupBox1.tbIconImage = null;
            this.groupBox1.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.groupBox1.tbIconMore = false;
            this.groupBox1.tbIconMouseDown = null;
            this.groupBox1.tbIconMouseHover = null;
            this.groupBox1.tbIconMouseLeave = null;
            this.groupBox1.tbIconPlaceText = 5;
            this.groupBox1.tbIconThreeState = null;
            this.groupBox1.tbImageDisabled = null;
            this.groupBox1.tbImageMouseDown = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44016))));
            this.groupBox1.tbImageMouseHover = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44076))));
            this.groupBox1.tbImageMouseLeave = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44138))));
            this.groupBox1.tbMouseImageFourState = null;
            this.groupBox1.tbMouseImageThreeState = global::Welmero.Components.My.Resources.Resources.ImageEdit_Button_Center;
            this.groupBox1.tbShadow = false;
            this.groupBox1.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.groupBox1.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.groupBox1.tbShowToolTipOnButton = false;
            this.groupBox1.tbSplit = AppResources.StringTable.GetString(44200);
            this.groupBox1.tbText = AppResources.StringTable.GetString(44218);
            this.groupBox1.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.groupBox1.tbTextColor = System.Drawing.Color.Black;
            this.groupBox1.tbTextFont = new System.Drawing.Font(AppResources.StringTable.GetString(44230), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.groupBox1.tbToolTip = "";
            this.groupBox1.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.groupBox1.tbToolTipFont = new System.Drawing.Font(AppResources.StringTable.GetString(44238), 9F);
            this.groupBox1.Click += new System.EventHandler(this.groupBox1_Click);
            // 
            // groupBox2
            // 
            this.groupBox2.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.groupBox2.BackColor = System.Drawing.Color.Transparent;
            this.groupBox2.BindingForm = null;
            SetButtonEnabledState(this.groupBox2, false);
            this.groupBox2.Font = new System.Drawing.Font(AppResources.StringTable.GetString(44246), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.groupBox2.Location = new System.Drawing.Point(310, 163);
            this.groupBox2.Name = AppResources.StringTable.GetString(44254);
            this.groupBox2.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.groupBox2.Selectable = true;
            this.groupBox2.Size = new System.Drawing.Size(67, 23);
            this.groupBox2.TabIndex = 6;
            this.groupBox2.tbAdriftIconWhenHover = false;
            this.groupBox2.tbAutoSize = false;
            this.groupBox2.tbAutoSizeEx = false;
            this.groupBox2.tbBadgeNumber = 0;
            this.groupBox2.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.groupBox2.tbIconHoldPlace = true;
            this.groupBox2.tbIconImage = null;
            this.groupBox2.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.groupBox2.tbIconMore = false;
            this.groupBox2.tbIconMouseDown = null;
            this.groupBox2.tbIconMouseHover = null;
            this.groupBox2.tbIconMouseLeave = null;
            this.groupBox2.tbIconPlaceText = 5;
            this.groupBox2.tbIconThreeState = null;
            this.groupBox2.tbImageDisabled = null;
            this.groupBox2.tbImageMouseDown = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44276))));
            this.groupBox2.tbImageMouseHover = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44332))));
            this.groupBox2.tbImageMouseLeave = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44390))));
            this.groupBox2.tbMouseImageFourState = null;
            this.groupBox2.tbMouseImageThreeState = global::Welmero.Components.My.Resources.Resources.ImageEdit_Button_Center;
            this.groupBox2.tbShadow = false;
            this.groupBox2.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.groupBox2.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.groupBox2.tbShowToolTipOnButton = false;
            this.groupBox2.tbSplit = AppResources.StringTable.GetString(44448);
            this.groupBox2.tbText = AppResources.StringTable.GetString(44466);
            this.groupBox2.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.groupBox2.tbTextColor = System.Drawing.Color.Black;
            this.groupBox2.tbTextFont = new System.Drawing.Font(AppResources.StringTable.GetString(44478), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.groupBox2.tbToolTip = "";
            this.groupBox2.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.groupBox2.tbToolTipFont = new System.Drawing.Font(AppResources.StringTable.GetString(44486), 9F);
            this.groupBox2.Click += new System.EventHandler(this.groupBox2_Click);
            // 
            // TimeCheckBox
            // 
            this.TimeCheckBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.TimeCheckBox.AutoSize = true;
            this.TimeCheckBox.BackColor = System.Drawing.Color.Transparent;
            this.TimeCheckBox.Checked = true;
            this.TimeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked;
            this.TimeCheckBox.Location = new System.Drawing.Point(24, 320);
            this.TimeCheckBox.Name = AppResources.StringTable.GetString(44494);
            this.TimeCheckBox.Size = new System.Drawing.Size(72, 16);
            this.TimeCheckBox.TabIndex = 7;
            this.TimeCheckBox.Text = AppResources.StringTable.GetString(44516);
            this.TimeCheckBox.UseVisualStyleBackColor = false;
            // 
            // FullRangeCheckBox
            // 
            this.FullRangeCheckBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.FullRangeCheckBox.AutoSize = true;
            this.FullRangeCheckBox.BackColor = System.Drawing.Color.Transparent;
            this.FullRangeCheckBox.Checked = true;
            this.FullRangeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked;
            this.FullRangeCheckBox.Location = new System.Drawing.Point(119, 320);
            this.FullRangeCheckBox.Name = AppResources.StringTable.GetString(44528);
            this.FullRangeCheckBox.Size = new System.Drawing.Size(72, 16);
            this.FullRangeCheckBox.TabIndex = 8;
            this.FullRangeCheckBox.Text = AppResources.StringTable.GetString(44552);
            this.FullRangeCheckBox.UseVisualStyleBackColor = false;
            // 
            // cancelSilence
            // 
            this.cancelSilence.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cancelSilence.BackColor = System.Drawing.Color.Transparent;
            this.cancelSilence.BindingForm = null;
            SetButtonEnabledState(this.cancelSilence, false);
            this.cancelSilence.Font = new System.Drawing.Font(AppResources.StringTable.GetString(44564), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.cancelSilence.Location = new System.Drawing.Point(248, 315);
            this.cancelSilence.Name = AppResources.StringTable.GetString(44572);
            this.cancelSilence.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.cancelSilence.Selectable = true;
            this.cancelSilence.Size = new System.Drawing.Size(81, 27);
            this.cancelSilence.TabIndex = 9;
            this.cancelSilence.tbAdriftIconWhenHover = false;
            this.cancelSilence.tbAutoSize = false;
            this.cancelSilence.tbAutoSizeEx = false;
            this.cancelSilence.tbBadgeNumber = 0;
            this.cancelSilence.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.cancelSilence.tbIconHoldPlace = true;
            this.cancelSilence.tbIconImage = null;
            this.cancelSilence.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cancelSilence.tbIconMore = false;
            this.cancelSilence.tbIconMouseDown = null;
            this.cancelSilence.tbIconMouseHover = null;
            this.cancelSilence.tbIconMouseLeave = null;
            this.cancelSilence.tbIconPlaceText = 5;
            this.cancelSilence.tbIconThreeState = null;
            this.cancelSilence.tbImageDisabled = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44608))));
            this.cancelSilence.tbImageMouseDown = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44676))));
            this.cancelSilence.tbImageMouseHover = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44746))));
            this.cancelSilence.tbImageMouseLeave = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44818))));
            this.cancelSilence.tbMouseImageFourState = global::Welmero.Components.My.Resources.Resources.ButtonStyle0;
            this.cancelSilence.tbMouseImageThreeState = null;
            this.cancelSilence.tbShadow = false;
            this.cancelSilence.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.cancelSilence.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.cancelSilence.tbShowToolTipOnButton = false;
            this.cancelSilence.tbSplit = AppResources.StringTable.GetString(44890);
            this.cancelSilence.tbText = AppResources.StringTable.GetString(44908);
            this.cancelSilence.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cancelSilence.tbTextColor = System.Drawing.Color.White;
            this.cancelSilence.tbTextFont = new System.Drawing.Font(AppResources.StringTable.GetString(44920), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.cancelSilence.tbToolTip = "";
            this.cancelSilence.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.cancelSilence.tbToolTipFont = new System.Drawing.Font(AppResources.StringTable.GetString(44928), 9F);
            this.cancelSilence.Click += new System.EventHandler(this.cancelSilence_Click);
            // 
            // muteNow
            // 
            this.muteNow.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.muteNow.BackColor = System.Drawing.Color.Transparent;
            this.muteNow.BindingForm = null;
            SetButtonEnabledState(this.muteNow, false);
            this.muteNow.Font = new System.Drawing.Font(AppResources.StringTable.GetString(44936), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.muteNow.Location = new System.Drawing.Point(339, 315);
            this.muteNow.Name = AppResources.StringTable.GetString(44944);
            this.muteNow.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.muteNow.Selectable = true;
            this.muteNow.Size = new System.Drawing.Size(86, 27);
            this.muteNow.TabIndex = 10;
            this.muteNow.tbAdriftIconWhenHover = false;
            this.muteNow.tbAutoSize = false;
            this.muteNow.tbAutoSizeEx = false;
            this.muteNow.tbBadgeNumber = 0;
            this.muteNow.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.muteNow.tbIconHoldPlace = true;
            this.muteNow.tbIconImage = null;
            this.muteNow.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.muteNow.tbIconMore = false;
            this.muteNow.tbIconMouseDown = null;
            this.muteNow.tbIconMouseHover = null;
            this.muteNow.tbIconMouseLeave = null;
            this.muteNow.tbIconPlaceText = 5;
            this.muteNow.tbIconThreeState = null;
            this.muteNow.tbImageDisabled = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(44982))));
            this.muteNow.tbImageMouseDown = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45052))));
            this.muteNow.tbImageMouseHover = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45124))));
            this.muteNow.tbImageMouseLeave = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45198))));
            this.muteNow.tbMouseImageFourState = (System.Drawing.Image)GetButtonFourStateImage();
            this.muteNow.tbMouseImageThreeState = null;
            this.muteNow.tbShadow = false;
            this.muteNow.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.muteNow.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.muteNow.tbShowToolTipOnButton = false;
            this.muteNow.tbSplit = AppResources.StringTable.GetString(45272);
            this.muteNow.tbText = AppResources.StringTable.GetString(45290);
            this.muteNow.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.muteNow.tbTextColor = System.Drawing.Color.White;
            this.muteNow.tbTextFont = new System.Drawing.Font(AppResources.StringTable.GetString(45302), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.muteNow.tbToolTip = "";
            this.muteNow.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.muteNow.tbToolTipFont = new System.Drawing.Font(AppResources.StringTable.GetString(45310), 9F);
            this.muteNow.Click += new System.EventHandler(this.muteNow_Click_1);
            // 
            // time
            // 
            this.time.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.time.BackColor = System.Drawing.Color.Transparent;
            this.time.BindingForm = null;
            this.time.Font = new System.Drawing.Font(AppResources.StringTable.GetString(45318), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.time.Location = new System.Drawing.Point(438, 315);
            this.time.Name = AppResources.StringTable.GetString(45326);
            this.time.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.time.Selectable = true;
            this.time.Size = new System.Drawing.Size(66, 27);
            this.time.TabIndex = 11;
            this.time.tbAdriftIconWhenHover = false;
            this.time.tbAutoSize = false;
            this.time.tbAutoSizeEx = false;
            this.time.tbBadgeNumber = 0;
            this.time.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.time.tbIconHoldPlace = true;
            this.time.tbIconImage = null;
            this.time.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.time.tbIconMore = false;
            this.time.tbIconMouseDown = null;
            this.time.tbIconMouseHover = null;
            this.time.tbIconMouseLeave = null;
            this.time.tbIconPlaceText = 5;
            this.time.tbIconThreeState = null;
            this.time.tbImageDisabled = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45348))));
            this.time.tbImageMouseDown = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45402))));
            this.time.tbImageMouseHover = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45458))));
            this.time.tbImageMouseLeave = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45516))));
            this.time.tbMouseImageFourState = global::Welmero.Components.My.Resources.Resources.ButtonStyle_White;
            this.time.tbMouseImageThreeState = null;
            this.time.tbShadow = false;
            this.time.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.time.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.time.tbShowToolTipOnButton = false;
            this.time.tbSplit = AppResources.StringTable.GetString(45574);
            this.time.tbText = AppResources.StringTable.GetString(45592);
            this.time.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.time.tbTextColor = System.Drawing.Color.Black;
            this.time.tbTextFont = new System.Drawing.Font(AppResources.StringTable.GetString(45600), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.time.tbToolTip = "";
            this.time.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.time.tbToolTipFont = new System.Drawing.Font(AppResources.StringTable.GetString(45608), 9F);
            this.time.Click += new System.EventHandler(this.time_Click_1);
            // 
            // timer1
            // 
            this.timer1.Interval = 1000;
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // label7
            // 
            this.label7.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            SetButtonAutoSizeFlag(this.label7, true);
            this.label7.BackColor = System.Drawing.Color.Transparent;
            this.label7.BindingForm = null;
            this.label7.Font = new System.Drawing.Font(AppResources.StringTable.GetString(45616), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.label7.Location = new System.Drawing.Point(504, 2);
            this.label7.Name = AppResources.StringTable.GetString(45624);
            this.label7.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.label7.Selectable = true;
            this.label7.Size = new System.Drawing.Size(24, 24);
            this.label7.TabIndex = 14;
            this.label7.TabStop = false;
            this.label7.tbAdriftIconWhenHover = false;
            this.label7.tbAutoSize = true;
            this.label7.tbAutoSizeEx = false;
            this.label7.tbBadgeNumber = 0;
            this.label7.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.label7.tbIconHoldPlace = true;
            this.label7.tbIconImage = null;
            this.label7.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.label7.tbIconMore = false;
            this.label7.tbIconMouseDown = null;
            this.label7.tbIconMouseHover = null;
            this.label7.tbIconMouseLeave = null;
            this.label7.tbIconPlaceText = 5;
            this.label7.tbIconThreeState = null;
            this.label7.tbImageDisabled = null;
            this.label7.tbImageMouseDown = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45646))));
            this.label7.tbImageMouseHover = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45702))));
            this.label7.tbImageMouseLeave = ((System.Drawing.Image)(resources.GetObject(AppResources.StringTable.GetString(45760))));
            this.label7.tbMouseImageFourState = null;
            this.label7.tbMouseImageThreeState = null;
            this.label7.tbShadow = false;
            this.label7.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.label7.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.label7.tbShowToolTipOnButton = false;
            this.label7.tbSplit = AppResources.StringTable.GetString(45818);
            this.label7.tbText = "";
            this.label7.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.label7.tbTextColor = System.Drawing.Color.White;
            this.label7.tbTextFont = new System.Drawing.Font(AppResources.StringTable.GetString(45836), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.label7.tbToolTip = "";
            this.label7.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.label7.tbToolTipFont = new System.Drawing.Font(AppResources.StringTable.GetString(45844), 9F);
            // 
            // ElapsedLabel
            // 
            this.ElapsedLabel.AutoSize = true;
            this.ElapsedLabel.BackColor = System.Drawing.Color.Transparent;
            this.ElapsedLabel.Location = new System.Drawing.Point(403, 242);
            this.ElapsedLabel.Name = AppResources.StringTable.GetString(45852);
            this.ElapsedLabel.Size = new System.Drawing.Size(101, 12);
            this.ElapsedLabel.TabIndex = 15;
            this.ElapsedLabel.Text = AppResources.StringTable.GetString(45882);
            // 
            // ElapsedMinutesBox
            // 
            this.ElapsedMinutesBox.Enabled = false;
            this.ElapsedMinutesBox.Location = new System.Drawing.Point(68, 238);
            this.ElapsedMinutesBox.Name = AppResources.StringTable.GetString(45906);
            this.ElapsedMinutesBox.Size = new System.Drawing.Size(38, 21);
            this.ElapsedMinutesBox.TabIndex = 16;
            this.ElapsedMinutesBox.ValueChanged += new System.EventHandler(this.ElapsedMinutesBox_ValueChanged);
            // 
            // StartTimeLabel
            // 
            this.StartTimeLabel.BackColor = System.Drawing.Color.Transparent;
            this.StartTimeLabel.Location = new System.Drawing.Point(6, 241);
            this.StartTimeLabel.Name = AppResources.StringTable.GetString(45938);
            this.StartTimeLabel.Size = new System.Drawing.Size(61, 15);
            this.StartTimeLabel.TabIndex = 18;
            this.StartTimeLabel.Text = AppResources.StringTable.GetString(45958);
            this.StartTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // StartMinuteUnitLabel
            // 
            this.StartMinuteUnitLabel.BackColor = System.Drawing.Color.Transparent;
            this.StartMinuteUnitLabel.Location = new System.Drawing.Point(106, 241);
            this.StartMinuteUnitLabel.Name = AppResources.StringTable.GetString(45968);
            this.StartMinuteUnitLabel.Size = new System.Drawing.Size(19, 15);
            this.StartMinuteUnitLabel.TabIndex = 19;
            this.StartMinuteUnitLabel.Text = AppResources.StringTable.GetString(46000);
            this.StartMinuteUnitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // ElapsedSecondsBox
            // 
            this.ElapsedSecondsBox.Enabled = false;
            this.ElapsedSecondsBox.Location = new System.Drawing.Point(127, 238);
            this.ElapsedSecondsBox.Name = AppResources.StringTable.GetString(46006);
            this.ElapsedSecondsBox.Size = new System.Drawing.Size(38, 21);
            this.ElapsedSecondsBox.TabIndex = 20;
            this.ElapsedSecondsBox.ValueChanged += new System.EventHandler(this.ElapsedSecondsBox_ValueChanged);
            // 
            // StartSecondUnitLabel
            // 
            this.StartSecondUnitLabel.BackColor = System.Drawing.Color.Transparent;
            this.StartSecondUnitLabel.Location = new System.Drawing.Point(166, 241);
            this.StartSecondUnitLabel.Name = AppResources.StringTable.GetString(46038);
            this.StartSecondUnitLabel.Size = new System.Drawing.Size(19, 15);
            this.StartSecondUnitLabel.TabIndex = 21;
            this.StartSecondUnitLabel.Text = AppResources.StringTable.GetString(46070);
            this.StartSecondUnitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // DurationSecondUnitLabel
            // 
            this.DurationSecondUnitLabel.BackColor = System.Drawing.Color.Transparent;
            this.DurationSecondUnitLabel.Location = new System.Drawing.Point(356, 241);
            this.DurationSecondUnitLabel.Name = AppResources.StringTable.GetString(46076);
            this.DurationSecondUnitLabel.Size = new System.Drawing.Size(19, 15);
            this.DurationSecondUnitLabel.TabIndex = 26;
            this.DurationSecondUnitLabel.Text = AppResources.StringTable.GetString(46104);
            this.DurationSecondUnitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // TotalSecondsBox
            // 
            this.TotalSecondsBox.Enabled = false;
            this.TotalSecondsBox.Location = new System.Drawing.Point(317, 238);
            this.TotalSecondsBox.Name = AppResources.StringTable.GetString(46110);
            this.TotalSecondsBox.Size = new System.Drawing.Size(38, 21);
            this.TotalSecondsBox.TabIndex = 25;
            this.TotalSecondsBox.ValueChanged += new System.EventHandler(this.TotalSecondsBox_ValueChanged);
            // 
            // DurationMinuteUnitLabel
            // 
            this.DurationMinuteUnitLabel.BackColor = System.Drawing.Color.Transparent;
            this.DurationMinuteUnitLabel.Location = new System.Drawing.Point(296, 241);
            this.DurationMinuteUnitLabel.Name = AppResources.StringTable.GetString(46138);
            this.DurationMinuteUnitLabel.Size = new System.Drawing.Size(19, 15);
            this.DurationMinuteUnitLabel.TabIndex = 24;
            this.DurationMinuteUnitLabel.Text = AppResources.StringTable.GetString(46166);
            this.DurationMinuteUnitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // DurationLabel
            // 
            this.DurationLabel.BackColor = System.Drawing.Color.Transparent;
            this.DurationLabel.Location = new System.Drawing.Point(188, 241);
            this.DurationLabel.Name = AppResources.StringTable.GetString(46172);
            this.DurationLabel.Size = new System.Drawing.Size(69, 15);
            this.DurationLabel.TabIndex = 23;
            this.DurationLabel.Text = AppResources.StringTable.GetString(46188);
            this.DurationLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // TotalMinutesBox
            // 
            this.TotalMinutesBox.Enabled = false;
            this.TotalMinutesBox.Location = new System.Drawing.Point(258, 238);
            this.TotalMinutesBox.Name = AppResources.StringTable.GetString(46198);
            this.TotalMinutesBox.Size = new System.Drawing.Size(38, 21);
            this.TotalMinutesBox.TabIndex = 22;
            this.TotalMinutesBox.ValueChanged += new System.EventHandler(this.TotalMinutesBox_ValueChanged);
            // 
            // contextMenuStripbrn
            // 
            this.contextMenuStripbrn.Name = AppResources.StringTable.GetString(46226);
            this.contextMenuStripbrn.Size = new System.Drawing.Size(61, 4);
            // 
            // panel_parent
            // 
            this.panel_parent.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panel_parent.BackColor = System.Drawing.Color.White;
            this.panel_parent.Controls.Add(this.ImportMusicButton);
            this.panel_parent.Controls.Add(this.DurationSecondUnitLabel);
            this.panel_parent.Controls.Add(this.TotalSecondsBox);
            this.panel_parent.Controls.Add(this.DurationMinuteUnitLabel);
            this.panel_parent.Controls.Add(this.FileNameLabel);
            this.panel_parent.Controls.Add(this.DurationLabel);
            this.panel_parent.Controls.Add(this.groupBox);
            this.panel_parent.Controls.Add(this.TotalMinutesBox);
            this.panel_parent.Controls.Add(this.groupBox1);
            this.panel_parent.Controls.Add(this.StartSecondUnitLabel);
            this.panel_parent.Controls.Add(this.groupBox2);
            this.panel_parent.Controls.Add(this.ElapsedSecondsBox);
            this.panel_parent.Controls.Add(this.TimeCheckBox);
            this.panel_parent.Controls.Add(this.StartMinuteUnitLabel);
            this.panel_parent.Controls.Add(this.FullRangeCheckBox);
            this.panel_parent.Controls.Add(this.StartTimeLabel);
            this.panel_parent.Controls.Add(this.cancelSilence);
            this.panel_parent.Controls.Add(this.ElapsedMinutesBox);
            this.panel_parent.Controls.Add(this.muteNow);
            this.panel_parent.Controls.Add(this.ElapsedLabel);
            this.panel_parent.Controls.Add(this.time);
            this.panel_parent.Controls.Add(this.label_determine);
            this.panel_parent.Controls.Add(this.PlaybackPanel);
            this.panel_parent.Location = new System.Drawing.Point(1, 31);
            this.panel_parent.Name = AppResources.StringTable.GetString(46252);
            this.panel_parent.Size = new System.Drawing.Size(528, 351);
            this.panel_parent.TabIndex = 27;
            // 
            // PlaybackPanel
            // 
            this.PlaybackPanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.PlaybackPanel.BackColor = System.Drawing.Color.FromArgb(20, 40, 65);
            this.PlaybackPanel.Location = new System.Drawing.Point(24, 56);
            this.PlaybackPanel.Name = AppResources.StringTable.GetString(46282);
            SetPanelEndTime(this.PlaybackPanel, 30);
            SetPanelPlaying(this.PlaybackPanel, false);
            this.PlaybackPanel.ndMusicLength = 30;
            this.PlaybackPanel.ndStartTime = 30;
            this.PlaybackPanel.Size = new System.Drawing.Size(480, 80);
            this.PlaybackPanel.TabIndex = 0;
            this.PlaybackPanel.TimeAction += new tbRingPanel.TimeChanged(this.PlaybackPanel_TimeChanged);
            // 
            // RingMakerForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(530, 405);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.panel_parent);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            SetFormCornerRadius(this, 3);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject(AppResources.StringTable.GetString(46304))));
            this.Name = AppResources.StringTable.GetString(46328);
            this.tbGuiBackground = global::Welmero.Components.My.Resources.Resources.subForm_bg;
            SetFormTitleVisible(this, true);
            this.Text = AppResources.StringTable.GetString(46358);
            ((System.ComponentModel.ISupportInitialize)(this.ElapsedMinutesBox)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ElapsedSecondsBox)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TotalSecondsBox)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TotalMinutesBox)).EndInit();
            this.panel_parent.ResumeLayout(false);
            this.panel_parent.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
