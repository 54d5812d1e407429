using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Welmero.Classes;
using tb.Components;
using tb.Classes;
using Welmero.Forms;
using Welmero.Components.My.Resources;
using tbUC;
using System.Threading;
using System.Media;
namespace Welmero.Components
{
	public partial class tbMusicPlayer : UserControl
	{

		//Required by the Windows Form Designer

		private System.ComponentModel.IContainer components;		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		internal Panel pnlRadio;
		internal tbButton btnLove;
		internal tbButton btnDislike;
		internal Label lblTitle2;
		internal Label lblArtist2;
		internal tbButton btnSearch;
		internal tbImageCheckBox LrcCheckBox;
		internal tbImageCheckBox rdbMINI;
		internal Label lblMini;
		internal Label lblLRC;
		internal Panel pnlLRC;
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
			this.mnuPlayStyle = new ContextMenuStrip(this.components);
			this.tsmiOrder = new ToolStripMenuItem();
			this.tsmiRandom = new ToolStripMenuItem();
			this.tsmiLoop = new ToolStripMenuItem();
			this.tsmiSingle = new ToolStripMenuItem();
			this.tmrTime = new System.Windows.Forms.Timer(this.components);
			this.pnlMINI = new Panel();
			this.picVoice = new PictureBox();
			this.btnPlay = new tbButton();
			this.lblTime = new Label();
			this.proVoice = new tbControlBar();
			this.proProgress = new tbControlBar();
			this.btnDel = new tbButton();
			this.btnPlayStyle = new tbButton();
			this.btnNext = new tbButton();
			this.btnPrev = new tbButton();
			this.lblArtist = new Label();
			this.lblTitle = new Label();
			this.btnDownload = new tbButton();
			this.pnlControl = new Panel();
			this.pnlRadio = new Panel();
			this.btnLove = new tbButton();
			this.btnDislike = new tbButton();
			this.lblTitle2 = new Label();
			this.lblArtist2 = new Label();
			this.btnSearch = new tbButton();
			this.LrcCheckBox = new tbImageCheckBox();
			this.rdbMINI = new tbImageCheckBox();
			this.lblMini = new Label();
			this.lblLRC = new Label();
			this.pnlLRC = new Panel();
			this.mnuPlayStyle.SuspendLayout();
			this.pnlMINI.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)this.picVoice).BeginInit();
			this.pnlControl.SuspendLayout();
			this.pnlRadio.SuspendLayout();
			this.SuspendLayout();
			//
			//mnuPlayStyle
			//
			this.mnuPlayStyle.Items.AddRange(new ToolStripItem[] { this.tsmiOrder, this.tsmiRandom, this.tsmiLoop, this.tsmiSingle });
			this.mnuPlayStyle.Name = "mnuPlayStyle";
			this.mnuPlayStyle.Size = new System.Drawing.Size(119, 92);
			//
			//tsmiOrder
			//
			this.tsmiOrder.Name = "tsmiOrder";
			this.tsmiOrder.Size = new System.Drawing.Size(118, 22);
			this.tsmiOrder.Text = "顺序播放";
			this.tsmiOrder.Image = global::Welmero.Components.My.Resources.Resources.player_order;
			this.tsmiOrder.ImageScaling = ToolStripItemImageScaling.None;
			this.tsmiOrder.ImageTransparentColor = Color.Magenta;
			//
			//tsmiRandom
			//
			this.tsmiRandom.Name = "tsmiRandom";
			this.tsmiRandom.Size = new System.Drawing.Size(118, 22);
			this.tsmiRandom.Text = "随机播放";
			this.tsmiRandom.Image = global::Welmero.Components.My.Resources.Resources.player_random;
			this.tsmiRandom.ImageScaling = ToolStripItemImageScaling.None;
			this.tsmiRandom.ImageTransparentColor = Color.Magenta;
			//
			//tsmiLoop
			//
			this.tsmiLoop.Name = "tsmiLoop";
			this.tsmiLoop.Size = new System.Drawing.Size(118, 22);
			this.tsmiLoop.Text = "列表循环";
			this.tsmiLoop.Image = global::Welmero.Components.My.Resources.Resources.player_loop;
			this.tsmiLoop.ImageScaling = ToolStripItemImageScaling.None;
			this.tsmiLoop.ImageTransparentColor = Color.Magenta;
			//
			//tsmiSingle
			//
			this.tsmiSingle.Name = "tsmiSingle";
			this.tsmiSingle.Size = new System.Drawing.Size(118, 22);
			this.tsmiSingle.Text = "单曲循环";
			this.tsmiSingle.Image = global::Welmero.Components.My.Resources.Resources.player_single;
			this.tsmiSingle.ImageScaling = ToolStripItemImageScaling.None;
			this.tsmiSingle.ImageTransparentColor = Color.Magenta;
			//
			//pnlMINI
			//
			this.pnlMINI.BackColor = Color.Transparent;
			this.pnlMINI.Controls.Add(this.picVoice);
			this.pnlMINI.Controls.Add(this.btnPlay);
			this.pnlMINI.Controls.Add(this.lblTime);
			this.pnlMINI.Controls.Add(this.proVoice);
			this.pnlMINI.Controls.Add(this.proProgress);
			this.pnlMINI.Controls.Add(this.btnDel);
			this.pnlMINI.Controls.Add(this.btnPlayStyle);
			this.pnlMINI.Controls.Add(this.btnNext);
			this.pnlMINI.Controls.Add(this.btnPrev);
			this.pnlMINI.Controls.Add(this.lblArtist);
			this.pnlMINI.Controls.Add(this.lblTitle);
			this.pnlMINI.Controls.Add(this.btnDownload);
			this.pnlMINI.Location = new System.Drawing.Point(0, 0);
			this.pnlMINI.Size = new System.Drawing.Size(840, 70);
			//
			//picVoice
			//
			this.picVoice.Image = global::Welmero.Components.My.Resources.Resources.player_vol;
			this.picVoice.Location = new System.Drawing.Point(670, 22);
			this.picVoice.Size = new System.Drawing.Size(20, 22);
			this.picVoice.TabIndex = 27;
			//
			//btnPlay
			//
			this.btnPlay.Selectable = false;
			this.btnPlay.BackColor = Color.Transparent;
			this.btnPlay.tbBackgroundImage = global::Welmero.Components.My.Resources.Resources.player_play;
			this.btnPlay.tbBackgroundImageState = ImageState.HMD;
			this.btnPlay.tbShadow = false;
			this.btnPlay.tbShadowColor = Color.FromArgb(64, 54, 54, 54);
			this.btnPlay.tbShowToolTipOnButton = false;
			this.btnPlay.tbText = "播放";
			this.btnPlay.tbTextAlign = ContentAlignment.MiddleCenter;
			this.btnPlay.tbTextFont = null;
			this.btnPlay.tbToolTipColor = Color.FromArgb(64, 54, 54, 54);
			this.btnPlay.tbToolTipFont = null;
			this.btnPlay.Location = new System.Drawing.Point(730, 10);
			this.btnPlay.Size = new System.Drawing.Size(48, 48);
			//
			//lblTime
			//
			this.lblTime.Location = new System.Drawing.Point(443, 49);
			//
			//proVoice
			//
			this.proVoice.Location = new System.Drawing.Point(696, 27);
			this.proVoice.Size = new System.Drawing.Size(90, 12);
			this.proVoice.tbDotImageState = ImageState.HMD;
			this.proVoice.tbDownValue = 100;
			this.proVoice.tbShowDot = true;
			//
			//proProgress
			//
			this.proProgress.AutoSize = false;
			this.proProgress.Location = new System.Drawing.Point(239, 49);
			this.proProgress.Size = new System.Drawing.Size(200, 12);
			this.proProgress.tbDotImage = global::Welmero.Components.My.Resources.Resources.player_progress_bg1;
			this.proProgress.tbDotImageState = ImageState.HMD;
			this.proProgress.tbPlayImage = global::Welmero.Components.My.Resources.Resources.player_progress_play1;
			this.proProgress.tbPlayMin = 0;
			this.proProgress.tbShowDot = false;
			//
			//btnDel
			//
			this.btnDel.Selectable = false;
			this.btnDel.tbIconImage = global::Welmero.Components.My.Resources.Resources.player_del;
			this.btnDel.tbIconImageState = ImageState.HMD;
			this.btnDel.tbShowToolTipOnButton = true;
			this.btnDel.tbToolTip = "删除";
			this.btnDel.Location = new System.Drawing.Point(600, 22);
			this.btnDel.Size = new System.Drawing.Size(16, 16);
			//
			//btnPlayStyle
			//
			this.btnPlayStyle.Selectable = false;
			this.btnPlayStyle.tbIconImage = global::Welmero.Components.My.Resources.Resources.player_order;
			this.btnPlayStyle.tbIconImageState = ImageState.HMD;
			this.btnPlayStyle.tbShowToolTipOnButton = true;
			this.btnPlayStyle.tbToolTip = "播放方式";
			this.btnPlayStyle.tbToolTipFont = null;
			this.btnPlayStyle.Location = new System.Drawing.Point(390, 10);
			this.btnPlayStyle.Size = new System.Drawing.Size(40, 40);
			//
			//btnNext
			//
			this.btnNext.Selectable = false;
			this.btnNext.tbIconImage = global::Welmero.Components.My.Resources.Resources.player_next;
			this.btnNext.tbIconImageState = ImageState.HMD;
			this.btnNext.tbShowToolTipOnButton = true;
			this.btnNext.tbToolTip = "下一首";
			this.btnNext.Location = new System.Drawing.Point(350, 10);
			this.btnNext.Size = new System.Drawing.Size(40, 40);
			//
			//btnPrev
			//
			this.btnPrev.Selectable = false;
			this.btnPrev.tbIconImage = global::Welmero.Components.My.Resources.Resources.player_prev;
			this.btnPrev.tbIconImageState = ImageState.HMD;
			this.btnPrev.tbShowToolTipOnButton = true;
			this.btnPrev.tbToolTip = "上一首";
			this.btnPrev.Location = new System.Drawing.Point(310, 10);
			this.btnPrev.Size = new System.Drawing.Size(40, 40);
			//
			//lblArtist
			//
			this.lblArtist.AutoEllipsis = true;
			this.lblArtist.Font = new Font("微软雅黑", 8.0F,
				FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
			this.lblArtist.ForeColor = Color.White;
			this.lblArtist.Location = new System.Drawing.Point(50, 42);
			//
			//lblTitle
			//
			this.lblTitle.AutoEllipsis = true;
			this.lblTitle.Font = new Font("微软雅黑", 10.0F,
				FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
			this.lblTitle.ForeColor = Color.White;
			this.lblTitle.Location = new System.Drawing.Point(50, 12);
			//
			//btnDownload
			//
			this.btnDownload.Selectable = false;
			this.btnDownload.tbIconImage = global::Welmero.Components.My.Resources.Resources.player_download;
			this.btnDownload.tbIconImageState = ImageState.HMD;
			this.btnDownload.tbShowToolTipOnButton = true;
			this.btnDownload.tbToolTip = "下载";
			this.btnDownload.Location = new System.Drawing.Point(620, 22);
			this.btnDownload.Size = new System.Drawing.Size(16, 16);
			//
			//pnlControl
			//
			this.pnlControl.Anchor = AnchorStyles.Bottom;
			this.pnlControl.BackColor = Color.Transparent;
			this.pnlControl.BackgroundImage = global::Welmero.Components.My.Resources.Resources.player_control_bg;
			this.pnlControl.Controls.Add(this.pnlRadio);
			this.pnlControl.Controls.Add(this.LrcCheckBox);
			this.pnlControl.Controls.Add(this.rdbMINI);
			this.pnlControl.Controls.Add(this.lblMini);
			this.pnlControl.Controls.Add(this.lblLRC);
			this.pnlControl.Controls.Add(this.pnlMINI);
			this.pnlControl.Location = new System.Drawing.Point(0, 50);
			this.pnlControl.Size = new System.Drawing.Size(840, 70);
			this.pnlControl.TabIndex = 3;
			//
			//pnlRadio
			//
			this.pnlRadio.BackColor = Color.Transparent;
			this.pnlRadio.Controls.Add(this.btnLove);
			this.pnlRadio.Controls.Add(this.btnDislike);
			this.pnlRadio.Controls.Add(this.lblTitle2);
			this.pnlRadio.Controls.Add(this.lblArtist2);
			this.pnlRadio.Controls.Add(this.btnSearch);
			this.pnlRadio.Location = new System.Drawing.Point(0, 0);
			this.pnlRadio.Size = new System.Drawing.Size(840, 70);
			this.pnlRadio.TabIndex = 32;
			this.pnlRadio.Visible = false;
			//
			//btnLove
			//
			this.btnLove.Selectable = false;
			this.btnLove.tbIconImage = global::Welmero.Components.My.Resources.Resources.player_love;
			this.btnLove.tbIconImageState = ImageState.HMD;
			this.btnLove.tbShowToolTipOnButton = true;
			this.btnLove.tbToolTip = "红心";
			this.btnLove.Location = new System.Drawing.Point(660, 22);
			this.btnLove.Size = new System.Drawing.Size(16, 16);
			//
			//btnDislike
			//
			this.btnDislike.Selectable = false;
			this.btnDislike.tbIconImage = global::Welmero.Components.My.Resources.Resources.player_del;
			this.btnDislike.tbIconImageState = ImageState.HMD;
			this.btnDislike.tbShowToolTipOnButton = true;
			this.btnDislike.tbToolTip = "垃圾";
			this.btnDislike.Location = new System.Drawing.Point(600, 22);
			this.btnDislike.Size = new System.Drawing.Size(16, 16);
			//
			//lblTitle2
			//
			this.lblTitle2.AutoEllipsis = true;
			this.lblTitle2.Font = new Font("微软雅黑", 10.0F,
				FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
			this.lblTitle2.ForeColor = Color.White;
			this.lblTitle2.Location = new System.Drawing.Point(50, 12);
			//
			//lblArtist2
			//
			this.lblArtist2.AutoEllipsis = true;
			this.lblArtist2.Font = new Font("微软雅黑", 8.0F,
				FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
			this.lblArtist2.ForeColor = Color.White;
			this.lblArtist2.Location = new System.Drawing.Point(50, 42);
			//
			//btnSearch
			//
			this.btnSearch.Selectable = false;
			this.btnSearch.tbIconImage = global::Welmero.Components.My.Resources.Resources.player_search;
			this.btnSearch.tbIconImageState = ImageState.HMD;
			this.btnSearch.tbShowToolTipOnButton = true;
			this.btnSearch.tbToolTip = "百度音乐搜索";
			this.btnSearch.Location = new System.Drawing.Point(643, 6);
			this.btnSearch.Size = new System.Drawing.Size(43, 43);
			//
			//LrcCheckBox
			//
			this.LrcCheckBox.Checked = true;
			this.LrcCheckBox.Images.Mouse_Down = global::Welmero.Components.My.Resources.Resources.play_lrc_mouse_down;
			this.LrcCheckBox.Images.Mouse_Focused = global::Welmero.Components.My.Resources.Resources.play_lrc_mouse_focus;
			this.LrcCheckBox.Images.Mouse_Hover = global::Welmero.Components.My.Resources.Resources.play_lrc_mouse_hover;
			this.LrcCheckBox.Images.Mouse_Leave = global::Welmero.Components.My.Resources.Resources.play_lrc_mouse_leave;
			this.LrcCheckBox.Location = new System.Drawing.Point(55, 13);
			this.LrcCheckBox.Size = new System.Drawing.Size(64, 44);
			this.LrcCheckBox.TabIndex = 30;
			//
			//rdbMINI
			//
			this.rdbMINI.Images.Mouse_Down = global::Welmero.Components.My.Resources.Resources.play_mini_mouse_down;
			this.rdbMINI.Images.Mouse_Focused = global::Welmero.Components.My.Resources.Resources.play_mini_mouse_focus;
			this.rdbMINI.Images.Mouse_Hover = global::Welmero.Components.My.Resources.Resources.play_mini_mouse_hover;
			this.rdbMINI.Images.Mouse_Leave = global::Welmero.Components.My.Resources.Resources.play_mini_mouse_leave;
			this.rdbMINI.Location = new System.Drawing.Point(0, 0);
			this.rdbMINI.Size = new System.Drawing.Size(56, 70);
			this.rdbMINI.TabIndex = 29;
			//
			//lblMini
			//
			this.lblMini.AutoSize = true;
			this.lblMini.Font = new Font("微软雅黑", 8.0F,
				FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
			this.lblMini.ForeColor = Color.White;
			this.lblMini.Location = new System.Drawing.Point(9, 51);
			this.lblMini.TabIndex = 31;
			this.lblMini.Text = "MINI";
			//
			//lblLRC
			//
			this.lblLRC.AutoSize = true;
			this.lblLRC.Font = new Font("微软雅黑", 8.0F,
				FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
			this.lblLRC.ForeColor = Color.White;
			this.lblLRC.Location = new System.Drawing.Point(67, 51);
			this.lblLRC.TabIndex = 30;
			this.lblLRC.Text = "歌词";
			//
			//pnlLRC
			//
			this.pnlLRC.BackColor = Color.FromArgb(158, 100, 4);
			this.pnlLRC.Location = new System.Drawing.Point(60, 0);
			this.pnlLRC.Size = new System.Drawing.Size(780, 50);
			//
			//tbMusicPlayer
			//
			this.AutoScaleDimensions = new SizeF(6.0F, 12.0F);
			this.AutoScaleMode = AutoScaleMode.Font;
			this.BackColor = Color.Transparent;
			this.Controls.Add(this.pnlLRC);
			this.Controls.Add(this.pnlControl);
			this.Name = "tbMusicPlayer";
			this.Size = new System.Drawing.Size(840, 120);
			this.mnuPlayStyle.ResumeLayout(false);
			this.pnlMINI.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)this.picVoice).EndInit();
			this.pnlControl.ResumeLayout(false);
			this.pnlControl.PerformLayout();
			this.pnlRadio.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		internal ContextMenuStrip mnuPlayStyle;
		internal ToolStripMenuItem tsmiOrder;
		internal ToolStripMenuItem tsmiRandom;
		internal ToolStripMenuItem tsmiLoop;
		internal ToolStripMenuItem tsmiSingle;
		internal System.Windows.Forms.Timer tmrTime;
		internal Panel pnlMINI;
		internal tbButton btnPlay;
		internal Label lblTime;
		internal tbControlBar proVoice;
		internal tbControlBar proProgress;
		internal tbButton btnDel;
		internal tbButton btnPlayStyle;
		internal tbButton btnNext;
		internal tbButton btnPrev;
		internal Label lblArtist;
		internal Label lblTitle;
		internal tbButton btnDownload;
		internal Panel pnlControl;

		internal PictureBox picVoice;

		private void OnLikeClicked(object sender, EventArgs e)
		{
			RadioEventArgs args = new RadioEventArgs(this.radioId);
			args.Title = this.radioTitle;
			args.Artist = this.radioArtist;
			SetRadioTrack(args, RadioMuisc.Like);
			EventHandler<RadioEventArgs> handler = this.RadioLiked;
			if (handler != null)
			{
				handler(this, args);
			}
		}

		private void OnDislikeClicked(object sender, EventArgs e)
		{
			RadioEventArgs args = new RadioEventArgs(this.radioId);
			args.Title = this.radioTitle;
			SetArtist(args, this.radioArtist);
			SetRadioTrack(args, RadioMuisc.Dislike);
			EventHandler<RadioEventArgs> handler = this.RadioDisliked;
			if (handler != null)
			{
				handler(this, args);
			}
		}

		private void HideProgressDot(object sender, EventArgs e)
		{
			this.proProgress.tbShowDot = false;
		}

		private void ShowProgressDot(object sender, EventArgs e)
		{
			this.proProgress.tbShowDot = true;
		}
	}
}
