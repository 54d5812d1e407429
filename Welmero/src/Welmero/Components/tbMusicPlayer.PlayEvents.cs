/*
 * Private handlers here turn play clicks, progress notifications, check toggles and play-mode menu
 * picks into this control's public events. The play toggle flips playStatus between Ready and
 * Play, and raises PlayStopped or PlayStarted to match. Progress is passed on only while not Ready
 * and only for Local or Web sources; otherwise Cancel is set on the shared ProgressEventArgs. All
 * four play-mode handlers do the same steps: uncheck every menu item, check their own, swap the
 * button icon, store playMode and raise PlayModeChanged. CyclePlayMode calls the handler that
 * matches the stored playMode to bring the menu back in line.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Welmero.Components.My;

namespace Welmero.Components
{
	public partial class tbMusicPlayer : UserControl
	{
		#region 外部接口

		// 根据播放源调整界面

		// 操作单击事件
		private void RaisePlayEvents(object sender, EventArgs e)
		{
			// The event is copied into a local before the null check, so a subscriber removed
			// between the check and the call cannot lead to a null invocation.
			EventHandler tmpSC_Handle;
			// Any status other than Ready counts as playing. For example, Ready becomes Play and
			// raises PlayStarted, while Play becomes Ready and raises PlayStopped.
			if (playStatus != PlayStatus.Ready)
			{
				playStatus = PlayStatus.Ready;
				tmpSC_Handle = this.PlayStopped;
			}
			else
			{
				playStatus = PlayStatus.Play;
				tmpSC_Handle = this.PlayStarted;
			}
			if (tmpSC_Handle != null)
			{
				tmpSC_Handle(this, new EventArgs());
			}
		}

		private void RaiseEndEvents(object sender, EventArgs e)
		{
			EventHandler tmpSC_Handle;
			tmpSC_Handle = this.PlayEnded;
			if (tmpSC_Handle != null)
			{
				tmpSC_Handle(this, new EventArgs());
			}
		}

		private void RaiseCompleted(object sender, EventArgs e)
		{
			EventHandler tmpSC_Handle;
			tmpSC_Handle = this.PlayCompleted;
			if (tmpSC_Handle != null)
			{
				tmpSC_Handle(this, new EventArgs());
			}
		}

		// 播放进度变化
		private void OnProgressing(object sender, ProgressEventArgs e)
		{
			EventHandler<ProgressEventArgs> tmpSC_Handle;
			// While Ready, the same args object is marked cancelled and no Progressing subscriber
			// is called.
			if (playStatus == PlayStatus.Ready)
			{
				e.Cancel = true;
				return;
			}

			switch (playSource)
			{
				case PlaySource.Local:
				case PlaySource.Web:
					{
						tmpSC_Handle = this.Progressing;
						if (tmpSC_Handle != null)
						{
							// The incoming args object is passed on, not a new one, so a Cancel
							// that a subscriber sets is seen by whoever raised OnProgressing.
							tmpSC_Handle(this, e);
						}
					}
					break;
				// Any source other than Local or Web cancels progress without notifying
				// subscribers.
				default:
					e.Cancel = true;
					break;
			}
		}

		// 播放进度完成
		private void OnProgressed(object sender, ProgressEventArgs e)
		{
			EventHandler<ProgressEventArgs> tmpSC_Handle;
			tmpSC_Handle = this.Progressed;
			if (tmpSC_Handle != null)
			{
				tmpSC_Handle(this, e);
			}
		}

		// 触发显示缩略
		private void RaiseMiniChecked(object sender, EventArgs e)
		{
			EventHandler<CheckEventArgs> tmpCC_Handle;
			tmpCC_Handle = this.MiniChecked;
			if (tmpCC_Handle != null)
			{
				// The args carry the radio button's Checked state at the moment the event is
				// raised.
				tmpCC_Handle(this, new CheckEventArgs(ClickType.Player, rdbMINI.Checked));
			}
		}

		// 触发显示歌词
		private void RaiseLrcChecked(object sender, EventArgs e)
		{
			EventHandler<CheckEventArgs> tmpCC_Handle;
			tmpCC_Handle = this.LrcChecked;
			if (tmpCC_Handle != null)
			{
				tmpCC_Handle(this, new CheckEventArgs(ClickType.Player, LrcRadioButton.Checked));
			}
		}
		#endregion

		#region 播放模式菜单事件
		// 播放模式选择
		private void ShowPlayStyleMenu(object sender, EventArgs e)
		{
			// The menu's top-left corner opens at the button's bottom-left corner.
			mnuPlayStyle.Show(this.btnPlayStyle, 0, this.btnPlayStyle.Height);
		}

		// 单曲循环
		private void OnSinglePlayClick(object sender, EventArgs e)
		{
			// Returning early when this item is already checked keeps a repeat pick of the current
			// mode from raising PlayModeChanged again.
			if (tsmiSingle.Checked)
			{
				return;
			}
			// Clearing every item first leaves one mode checked. The loop casts each item to
			// ToolStripMenuItem.
			foreach (ToolStripMenuItem tmp_SMI in mnuPlayStyle.Items)
			{
				tmp_SMI.Checked = false;
			}
			tsmiSingle.Checked = true;
			btnPlayStyle.tbIconImage = My.Resources.Resources.player_single;
			this.playMode = UserPlayMode.SingleCycle;
			EventHandler<PlayModeEventArgs> tmpPC_Handle = PlayModeChanged;
			if (tmpPC_Handle != null)
			{
				tmpPC_Handle(this, new PlayModeEventArgs(ClickType.Player, playMode));
			}
		}

		// 顺序播放
		private void OnOrderPlayClick(object sender, EventArgs e)
		{
			if (tsmiOrder.Checked)
			{
				return;
			}
			foreach (ToolStripMenuItem tmp_SMI in mnuPlayStyle.Items)
			{
				tmp_SMI.Checked = false;
			}
			tsmiOrder.Checked = true;
			btnPlayStyle.tbIconImage = Welmero.Components.My.Resources.Resources.player_order;
			this.playMode = UserPlayMode.OrderPlay;
			EventHandler<PlayModeEventArgs> tmpPC_Handle = PlayModeChanged;
			if (tmpPC_Handle != null)
			{
				tmpPC_Handle(this, new PlayModeEventArgs(ClickType.Player, playMode));
			}
		}

		// 列表循环
		private void OnLoopPlayClick(object sender, EventArgs e)
		{
			if (tsmiLoop.Checked)
			{
				return;
			}
			foreach (ToolStripMenuItem tmp_SMI in mnuPlayStyle.Items)
			{
				tmp_SMI.Checked = false;
			}
			tsmiLoop.Checked = true;
			btnPlayStyle.tbIconImage = My.Resources.Resources.player_loop;
			this.playMode = UserPlayMode.LoopPlay;
			EventHandler<PlayModeEventArgs> tmpPC_Handle = PlayModeChanged;
			if (tmpPC_Handle != null)
			{
				tmpPC_Handle(this, new PlayModeEventArgs(ClickType.Player, playMode));
			}
		}

		// 随机播放
		private void OnRandomPlayClick(object sender, EventArgs e)
		{
			if (tsmiRandom.Checked)
			{
				return;
			}
			foreach (ToolStripMenuItem tmp_SMI in mnuPlayStyle.Items)
			{
				tmp_SMI.Checked = false;
			}
			tsmiRandom.Checked = true;
			btnPlayStyle.tbIconImage = My.Resources.Resources.player_random;
			this.playMode = UserPlayMode.RandomPlay;
			EventHandler<PlayModeEventArgs> tmpPC_Handle = PlayModeChanged;
			if (tmpPC_Handle != null)
			{
				tmpPC_Handle(this, new PlayModeEventArgs(ClickType.Player, playMode));
			}
		}

		// 按照当前播放模式刷新播放模式菜单
		private void CyclePlayMode()
		{
			// Each handler returns early when its item is already checked, so this has an effect
			// only when the menu disagrees with playMode. For example, with LoopPlay stored and
			// tsmiOrder checked, OnLoopPlayClick checks tsmiLoop, sets the loop icon and raises
			// PlayModeChanged. A value outside the four cases leaves the menu unchanged.
			switch (playMode)
			{
				case UserPlayMode.SingleCycle:
					{
						OnSinglePlayClick(tsmiSingle, new EventArgs());
						break;
					}
				case UserPlayMode.LoopPlay:
					{
						OnLoopPlayClick(tsmiLoop, new EventArgs());
						break;
					}
				case UserPlayMode.RandomPlay:
					{
						OnRandomPlayClick(tsmiRandom, new EventArgs());
						break;
					}
				case UserPlayMode.OrderPlay:
					{
						OnOrderPlayClick(tsmiOrder, new EventArgs());
						break;
					}
			}
		}
		#endregion
	}
}
