using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// The play buttons of a tool bar (previous, play/pause, next) for the source it plays from.
    /// A click is reported with the button; play and pause take turns unless the handler
    /// cancels the switch.
    /// </summary>
    public class tbPlayerControl : UserControl
    {
        public enum ButtonTypes
        {
            Prev = 0,
            Play = 1,
            Pause = 2,
            Next = 3,
        }

        public class ButtonClickEventArgs : EventArgs
        {
            public ButtonClickEventArgs(ButtonTypes buttonType)
            {
                ButtonType = buttonType;
            }

            public ButtonTypes ButtonType { get; private set; }
            /// <summary>Set by the handler to keep the play/pause button as it is.</summary>
            public bool CancelPlayPauseClick { get; set; }
        }

        public event EventHandler<ButtonClickEventArgs> ButtonClick;

        private readonly Button mPrev = new Button();
        private readonly Button mPlayPause = new Button();
        private readonly Button mNext = new Button();
        private bool mPlaying;

        public tbPlayerControl()
        {
            int x = 0;
            foreach (Button b in new[] { mPrev, mPlayPause, mNext })
            {
                b.Size = new Size(28, 24);
                b.Location = new Point(x, 0);
                b.FlatStyle = FlatStyle.Flat;
                x += b.Width;
                Controls.Add(b);
            }
            mPrev.Text = "|<";
            mNext.Text = ">|";
            mPlayPause.Text = ">";
            Size = new Size(x, 24);
            mPrev.Click += (s, e) => OnButtonClick(ButtonTypes.Prev);
            mNext.Click += (s, e) => OnButtonClick(ButtonTypes.Next);
            mPlayPause.Click += (s, e) => OnButtonClick(mPlaying ? ButtonTypes.Pause : ButtonTypes.Play);
        }

        /// <summary>Where the media played comes from.</summary>
        public PlaySource PlaySource { get; set; }

        private void OnButtonClick(ButtonTypes type)
        {
            ButtonClickEventArgs e = new ButtonClickEventArgs(type);
            EventHandler<ButtonClickEventArgs> handler = ButtonClick;
            if (handler != null)
                handler(this, e);
            if ((type == ButtonTypes.Play || type == ButtonTypes.Pause) && !e.CancelPlayPauseClick)
            {
                mPlaying = type == ButtonTypes.Play;
                mPlayPause.Text = mPlaying ? "||" : ">";
            }
        }
    }
}
