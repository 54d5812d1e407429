using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Welmero.Components.My.Resources;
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
		internal tbLabel lblTitle;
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
