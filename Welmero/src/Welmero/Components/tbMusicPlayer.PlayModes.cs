/*
 * Keeps a music player control's layout and play-mode state in step with its fields and forwards
 * its button, menu and slider actions as events. UpdateLayout shows or hides panels and buttons
 * according to playSource. The four play-mode setters each clear every item in the play-style
 * menu, check one item, swap the play-style button image, store playMode and raise
 * PlayModeChanged. ApplyPlayMode dispatches on the stored playMode to one of these paths.
 * TogglePlay, the Raise methods and the progress handlers turn clicks and slider moves into Play,
 * Pause, Next, Prev, check, volume, seek and radio events.
 */
#region "DiaoyongKoujin"

using global::System;
using global::System.Collections;
using global::System.Drawing;
using global::System.Windows.Forms;

#endregion

namespace Welmero.Components
{
    public partial class tbMusicPlayer : UserControl
    {
        private void UpdateLayout()
        {
            // When dnh(1964) is false the method returns before any control is touched, so the
            // layout stays as it was.
            if (!ResourceStrings.StringLookup.dnh(1964))
            {
                return;
            }

            // Only the Local, Web, Ringtone and Radio values are handled; any other playSource,
            // such as Undefined, leaves every control unchanged.
            switch (this.playSource)
            {
                case PlaySource.Local:
                    SetIconImage(GetTitleLabel(this), null);
                    ((Control)GetLrcPanel(this)).Visible = true;
                    // The mini panel keeps its current Top and only moves horizontally: x is 177
                    // for Local and 210 for the other sources.
                    SetControlLocation(this.pnlMINI, new Point(177, GetTop(this.pnlMINI)));
                    ((Control)GetRadioPanel(this)).Visible = false;
                    this.btnPlayStyle.Visible = true;
                    SetVisible(GetTimeLabel(this), true);
                    ((Control)GetMiniPanel(this)).Visible = false;
                    SetVisible(this.btnLove, false);
                    this.btnDel.Visible = false;
                    ((Control)GetDownloadButton(this)).Visible = false;
                    break;

                case PlaySource.Web:
                // Ringtone falls through to the Web layout, so both get the listen icon, hide the
                // lyrics panel and show the download button.
                case PlaySource.Ringtone:
                    SetIconImage(this.lblTitle, Welmero.Components.My.Resources.Resources.player_listen);
                    ((Control)GetLrcPanel(this)).Visible = false;
                    ((Control)GetMiniPanel(this)).Location = new Point(210, this.pnlMINI.Top);
                    SetVisible(this.pnlRadio, true);
                    this.btnPlayStyle.Visible = false;
                    SetVisible(this.lblTime, true);
                    ((Control)GetMiniPanel(this)).Visible = false;
                    this.btnLove.Visible = false;
                    this.btnDel.Visible = false;
                    this.btnDownload.Visible = true;
                    break;

                case PlaySource.Radio:
                    this.lblTitle.tbIconImage = Welmero.Components.My.Resources.Resources.player_radio;
                    ((Control)GetLrcPanel(this)).Visible = false;
                    SetControlLocation(this.pnlMINI, new Point(210, ((Control)GetMiniPanel(this)).Top));
                    // The radio panel follows the stored radioVisible flag rather than being
                    // forced on, unlike the Web and Ringtone case.
                    this.pnlRadio.Visible = this.radioVisible;
                    ((Control)GetPlayStyleButton(this)).Visible = false;
                    SetVisible(GetTimeLabel(this), false);
                    // Radio playback has no seekable position, so the progress bar is reset to 0
                    // and the time label is hidden above.
                    this.proProgress.tbPlayValue = 0;
                    this.pnlMINI.Visible = false;
                    this.btnLove.Visible = false;
                    ((Control)GetDeleteButton(this)).Visible = false;
                    ((Control)GetDownloadButton(this)).Visible = true;
                    break;
            }
        }

        private void ApplyPlayMode()
        {
            // Any playMode value other than these four cases leaves the menu and button as they
            // are.
            switch (this.playMode)
            {
                case UserPlayMode.OrderPlay:
                    // The order setter returns early when its menu item is already checked, so
                    // re-applying a mode that already matches makes no change and raises no event.
                    SetOrderPlayMode(this.tsmiOrder, new EventArgs());
                    break;

                case UserPlayMode.LoopPlay:
                    RelayLoopPlayMode(this, GetLoopMenuItem(this), new EventArgs());
                    break;

                case UserPlayMode.RandomPlay:
                    RelayRandomPlayMode(this, this.tsmiRandom, new EventArgs());
                    break;

                case UserPlayMode.SingleCycle:
                    RelaySinglePlayMode(this, this.tsmiSingle, new EventArgs());
                    break;
            }
        }

        private void TogglePlay(object sender, EventArgs e)
        {
            EventHandler handler;
            // A Ready status means nothing is playing yet, so the click starts playback; in every
            // other status it pauses and returns the button to Ready.
            if (this.playStatus == PlayStatus.Ready)
            {
                this.tbButtonState = PlayStatus.Play;
                // The handler is copied to a local before the null check so a listener that
                // unsubscribes between the check and the call cannot cause a null reference.
                handler = this.Play;
                if (handler != null)
                {
                    handler(this, new EventArgs());
                }
            }
            else
            {
                SetButtonState(this, PlayStatus.Ready);
                handler = this.Pause;
                if (handler != null)
                {
                    RaiseEvent(handler, this, new EventArgs());
                }
            }
        }

        private void RaiseNextRequested(object sender, EventArgs e)
        {
            // With no subscriber the click is ignored; the control only reports the request and
            // does not change tracks itself.
            EventHandler handler = this.Next;
            if (handler != null)
            {
                handler(this, new EventArgs());
            }
        }

        private void RaisePreviousRequested(object sender, EventArgs e)
        {
            EventHandler handler = this.Prev;
            if (handler != null)
            {
                handler(this, new EventArgs());
            }
        }

        private void RaiseLrcCheckChanged(object sender, EventArgs e)
        {
            EventHandler<CheckEventArgs> handler = this.LrcChecked;
            if (handler != null)
            {
                // The event carries the lyrics checkbox's current Checked value, read after the
                // click, tagged as coming from the player.
                handler(this, new CheckEventArgs(ClickType.Player, this.LrcCheckBox.Checked));
            }
        }

        private void RaiseMiniCheckChanged(object sender, EventArgs e)
        {
            EventHandler<CheckEventArgs> handler = this.MiniChecked;
            if (handler != null)
            {
                // Same pattern as the lyrics checkbox, but the state comes from the MINI radio
                // button through IsChecked.
                handler(this, new CheckEventArgs(ClickType.Player, IsChecked(this.rdbMINI)));
            }
        }

        private void SetSinglePlayMode(object sender, EventArgs e)
        {
            // Returns when dnh(1968) is true, the opposite sense of the dnh checks in the order
            // and loop setters.
            if (ResourceStrings.StringLookup.dnh(1968))
            {
                return;
            }
            // Selecting the mode that is already checked returns here, so PlayModeChanged is
            // raised only on a real change.
            if (this.tsmiSingle.Checked)
            {
                return;
            }

            // Every item in the play-style menu is cast to ToolStripMenuItem; any other item type
            // in that menu would throw InvalidCastException.
            IEnumerator enumerator = ((ToolStrip)GetPlayStyleMenu(this)).Items.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    ToolStripMenuItem item = (ToolStripMenuItem)GetCurrent(enumerator);
                    item.Checked = false;
                }
            }
            finally
            {
                // Disposing the enumerator when it is IDisposable mirrors what a foreach loop does
                // after iterating.
                if (enumerator is IDisposable)
                {
                    DisposeItem(enumerator as IDisposable);
                }
            }

            // The single item is checked only after all items were cleared, so exactly one mode
            // item ends up checked.
            SetMenuItemChecked(GetSingleMenuItem(this), true);
            SetButtonBackgroundImage(this.btnPlayStyle, Welmero.Components.My.Resources.Resources.player_single);
            SetButtonBackgroundImageState(GetPlayStyleButton(this), ImageState.ThreeState);
            // playMode is stored before the event is raised, so handlers that read it see the new
            // mode.
            this.playMode = UserPlayMode.SingleCycle;

            EventHandler<PlayModeEventArgs> handler = this.PlayModeChanged;
            if (handler != null)
            {
                handler(this, new PlayModeEventArgs(ClickType.Player, this.playMode));
            }
        }

        private void SetOrderPlayMode(object sender, EventArgs e)
        {
            // When dnh(1972) is false the mode is not changed and no event is raised.
            if (!ResourceStrings.StringLookup.dnh(1972))
            {
                return;
            }
            if (IsMenuItemChecked(GetOrderMenuItem(this)))
            {
                return;
            }

            IEnumerator enumerator = this.mnuPlayStyle.Items.GetEnumerator();
            try
            {
                while (MoveNextItem(enumerator))
                {
                    ToolStripMenuItem item = (ToolStripMenuItem)enumerator.Current;
                    item.Checked = false;
                }
            }
            finally
            {
                if (enumerator is IDisposable)
                {
                    DisposeItem(enumerator as IDisposable);
                }
            }

            // Same order as the single-cycle setter: clear all items, check this one, set the
            // order image with three-state rendering, then store and report the mode.
            SetMenuItemChecked(this.tsmiOrder, true);
            this.btnPlayStyle.tbBackgroundImage = Welmero.Components.My.Resources.Resources.player_order;
            SetButtonBackgroundImageState(this.btnPlayStyle, ImageState.ThreeState);
            this.playMode = UserPlayMode.OrderPlay;

            EventHandler<PlayModeEventArgs> handler = this.PlayModeChanged;
            if (handler != null)
            {
                handler(this, new PlayModeEventArgs(ClickType.Player, this.playMode));
            }
        }

        private void SetLoopPlayMode(object sender, EventArgs e)
        {
            // When dnh(1976) is false the click is ignored.
            if (!ResourceStrings.StringLookup.dnh(1976))
            {
                return;
            }
            if (this.tsmiLoop.Checked)
            {
                return;
            }

            IEnumerator enumerator = ((ToolStrip)GetPlayStyleMenu(this)).Items.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    ToolStripMenuItem item = (ToolStripMenuItem)enumerator.Current;
                    item.Checked = false;
                }
            }
            finally
            {
                if (enumerator is IDisposable)
                {
                    DisposeItem(enumerator as IDisposable);
                }
            }

            // The loop item is checked directly after the clearing loop, leaving it as the only
            // checked mode.
            this.tsmiLoop.Checked = true;
            this.btnPlayStyle.tbBackgroundImage = Welmero.Components.My.Resources.Resources.player_loop;
            this.btnPlayStyle.tbBackgroundImageState = ImageState.ThreeState;
            this.playMode = UserPlayMode.LoopPlay;

            EventHandler<PlayModeEventArgs> handler = this.PlayModeChanged;
            if (handler != null)
            {
                handler(this, new PlayModeEventArgs(ClickType.Player, this.playMode));
            }
        }

        private void SetRandomPlayMode(object sender, EventArgs e)
        {
            // Returns when dnh(1980) is true, matching the single-cycle setter's sense.
            if (ResourceStrings.StringLookup.dnh(1980))
            {
                return;
            }
            if (IsMenuItemChecked(this.tsmiRandom))
            {
                return;
            }

            IEnumerator enumerator = this.mnuPlayStyle.Items.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    ToolStripMenuItem item = (ToolStripMenuItem)GetCurrent(enumerator);
                    // Unchecks through SetMenuItemChecked instead of assigning Checked; the
                    // outcome is the same cleared menu before the random item is checked.
                    SetMenuItemChecked(item, false);
                }
            }
            finally
            {
                if (enumerator is IDisposable)
                {
                    (enumerator as IDisposable).Dispose();
                }
            }

            SetMenuItemChecked(GetRandomMenuItem(this), true);
            SetButtonBackgroundImage(this.btnPlayStyle, Welmero.Components.My.Resources.Resources.player_random);
            SetButtonBackgroundImageState(this.btnPlayStyle, ImageState.ThreeState);
            // RandomPlay is stored before PlayModeChanged so listeners read the new value.
            this.playMode = UserPlayMode.RandomPlay;

            EventHandler<PlayModeEventArgs> handler = this.PlayModeChanged;
            if (handler != null)
            {
                handler(this, new PlayModeEventArgs(ClickType.Player, this.playMode));
            }
        }

        private void OnProgressChanged(object sender, ProgressEventArgs e)
        {
            // Seeking is refused while the button is in Ready, when no source is set, or for
            // radio; with Radio, for example, the event is passed to SetCancel and
            // PlayValueChanged is not raised.
            if (this.tbButtonState == PlayStatus.Ready ||
                this.playSource == PlaySource.Undefined ||
                this.playSource == PlaySource.Radio)
            {
                SetCancel(e, true);
                return;
            }

            EventHandler<ProgressEventArgs> handler = this.PlayValueChanged;
            if (handler != null)
            {
                // The same ProgressEventArgs instance is forwarded, so listeners see the value the
                // progress bar reported.
                handler(this, e);
            }
        }

        private void OnProgressRequested(object sender, ProgressEventArgs e)
        {
            // The system volume is applied before VoiceValueChanged is raised, so it takes effect
            // even with no subscriber.
            SetSystemVolume(e.ProgressValue);

            EventHandler<ProgressEventArgs> handler = this.VoiceValueChanged;
            if (handler != null)
            {
                handler(this, e);
            }
        }

        private void RaiseRadioInfoChanged(object sender, EventArgs e)
        {
            // The args are built from the stored radioId, radioTitle and radioArtist fields, so
            // these must be set before the event fires or listeners get their old values.
            RadioEventArgs args = new RadioEventArgs(this.radioId);
            args.Title = this.radioTitle;
            args.Artist = this.radioArtist;

            EventHandler<RadioEventArgs> handler = this.RadioChangeSateEvent;
            if (handler != null)
            {
                handler(this, args);
            }
        }
    }
}
