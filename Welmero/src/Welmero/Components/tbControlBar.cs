using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// A bar with two ranges drawn over its background: the downloaded part (tbDown*) and the
    /// played part (tbPlay*), with a dot at the played position. The user can click or drag the
    /// played value (tbCanDragValue); ProgressChanged tells each new value and may cancel it.
    /// While tbIsWaiting a block runs to and fro instead.
    /// </summary>
    [DefaultEvent("ProgressChanged")]
    public class tbControlBar : Control
    {
        public enum tbBarDirection
        {
            Horizontal = 0,
            Forward = Horizontal,
            RightToLeft = 1,
        }

        private int mPlayMin, mPlayMax = 100, mPlayValue;
        private int mDownMin, mDownMax = 100, mDownValue;
        private Image mBackgroundImage, mPlayImage, mDownloadImage;
        private Image mDotImage, mDotMouseLeave, mDotMouseHover, mDotMouseDown;
        private ImageState mDotImageState = ImageState.OneState;
        private tbSplitStructure mSplit;
        private bool mShowDot = true;
        private bool mShowText;
        private bool mCanDragValue = true;
        private bool mIsWaiting;
        private bool mIsFinish;
        private tbBarDirection mDirection = tbBarDirection.Horizontal;
        private MouseStates mDotState = MouseStates.MouseLeave;
        private bool mDragging;
        private Timer mWaitTimer;
        private int mWaitOffset;

        public event EventHandler<ProgressEventArgs> ProgressChanged;

        public tbControlBar()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
                     ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
            Size = new Size(100, 12);
        }

        #region Values

        [DefaultValue(0)]
        public int tbPlayMin
        {
            get { return mPlayMin; }
            set { mPlayMin = value; Invalidate(); }
        }

        [DefaultValue(100)]
        public int tbPlayMax
        {
            get { return mPlayMax; }
            set { mPlayMax = value; Invalidate(); }
        }

        /// <summary>The played value, kept within tbPlayMin..tbPlayMax.</summary>
        [DefaultValue(0)]
        public int tbPlayValue
        {
            get { return mPlayValue; }
            set { mPlayValue = Math.Max(mPlayMin, Math.Min(mPlayMax, value)); Invalidate(); }
        }

        /// <summary>Another name of tbPlayValue.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int Value
        {
            get { return tbPlayValue; }
            set { tbPlayValue = value; }
        }

        [DefaultValue(0)]
        public int tbDownMin
        {
            get { return mDownMin; }
            set { mDownMin = value; Invalidate(); }
        }

        [DefaultValue(100)]
        public int tbDownMax
        {
            get { return mDownMax; }
            set { mDownMax = value; Invalidate(); }
        }

        /// <summary>The downloaded value, kept within tbDownMin..tbDownMax.</summary>
        [DefaultValue(0)]
        public int tbDownValue
        {
            get { return mDownValue; }
            set { mDownValue = Math.Max(mDownMin, Math.Min(mDownMax, value)); Invalidate(); }
        }

        /// <summary>Shows the value in percent and hides the text drawn over the bar.</summary>
        public void SetProgressNoText(int percent)
        {
            mShowText = false;
            tbPlayValue = mPlayMin + (mPlayMax - mPlayMin) * percent / 100;
        }

        /// <summary>Whether the work the bar shows is done; the bar then shows full.</summary>
        [DefaultValue(false)]
        public bool isFinish
        {
            get { return mIsFinish; }
            set
            {
                mIsFinish = value;
                if (value)
                    tbPlayValue = mPlayMax;
            }
        }

        #endregion

        #region Look

        [DefaultValue(null)]
        public Image tbBackgroundImage
        {
            get { return mBackgroundImage; }
            set { mBackgroundImage = value; Invalidate(); }
        }

        /// <summary>Image of the played part.</summary>
        [DefaultValue(null)]
        public Image tbPlayImage
        {
            get { return mPlayImage; }
            set { mPlayImage = value; Invalidate(); }
        }

        /// <summary>Image of the downloaded part.</summary>
        [DefaultValue(null)]
        public Image tbDownloadImage
        {
            get { return mDownloadImage; }
            set { mDownloadImage = value; Invalidate(); }
        }

        /// <summary>Another name of tbDownloadImage.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Image tbDownImage
        {
            get { return tbDownloadImage; }
            set { tbDownloadImage = value; }
        }

        /// <summary>The dot, holding tbDotImageState states (normal, hover, pressed) side by side.</summary>
        [DefaultValue(null)]
        public Image tbDotImage
        {
            get { return mDotImage; }
            set { mDotImage = value; Invalidate(); }
        }

        [DefaultValue(ImageState.OneState)]
        public ImageState tbDotImageState
        {
            get { return mDotImageState; }
            set { mDotImageState = value; Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbDotMouseLeave
        {
            get { return mDotMouseLeave; }
            set { mDotMouseLeave = value; Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbDotMouseHover
        {
            get { return mDotMouseHover; }
            set { mDotMouseHover = value; Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbDotMouseDown
        {
            get { return mDotMouseDown; }
            set { mDotMouseDown = value; Invalidate(); }
        }

        /// <summary>Nine-grid margins "left,top,right,bottom" of the bar images.</summary>
        public string tbSplit
        {
            get { return mSplit.GetString; }
            set { mSplit = new tbSplitStructure(value); Invalidate(); }
        }

        [DefaultValue(true)]
        public bool tbShowDot
        {
            get { return mShowDot; }
            set { mShowDot = value; Invalidate(); }
        }

        /// <summary>Draws Text (or the played percent when Text is empty) over the bar.</summary>
        [DefaultValue(false)]
        public bool tbShowText
        {
            get { return mShowText; }
            set { mShowText = value; Invalidate(); }
        }

        /// <summary>Another name of tbShowText.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ShowText
        {
            get { return tbShowText; }
            set { tbShowText = value; }
        }

        [DefaultValue(true)]
        public bool tbCanDragValue
        {
            get { return mCanDragValue; }
            set { mCanDragValue = value; Cursor = value ? Cursors.Hand : Cursors.Default; }
        }

        [DefaultValue(tbBarDirection.Horizontal)]
        public tbBarDirection tbDirection
        {
            get { return mDirection; }
            set { mDirection = value; Invalidate(); }
        }

        /// <summary>Shows that work of unknown length is going on.</summary>
        [DefaultValue(false)]
        public bool tbIsWaiting
        {
            get { return mIsWaiting; }
            set
            {
                mIsWaiting = value;
                if (value && mWaitTimer == null)
                {
                    mWaitTimer = new Timer();
                    mWaitTimer.Interval = 50;
                    mWaitTimer.Tick += (s, e) => { mWaitOffset = (mWaitOffset + 4) % Math.Max(1, Track.Width * 2); Invalidate(); };
                    mWaitTimer.Start();
                }
                else if (!value && mWaitTimer != null)
                {
                    mWaitTimer.Dispose();
                    mWaitTimer = null;
                }
                Invalidate();
            }
        }

        #endregion

        #region Behaviour

        private Rectangle Track
        {
            get { return new Rectangle(Padding.Left, Padding.Top, Math.Max(0, ClientSize.Width - Padding.Horizontal), Math.Max(0, ClientSize.Height - Padding.Vertical)); }
        }

        private int ToPixels(int value, int min, int max)
        {
            if (max <= min)
                return 0;
            return (int)((long)Track.Width * (value - min) / (max - min));
        }

        /// <summary>The played value at a point of the bar.</summary>
        private int ValueAt(int x)
        {
            Rectangle t = Track;
            if (t.Width <= 0)
                return mPlayMin;
            int offset = mDirection == tbBarDirection.RightToLeft ? t.Right - x : x - t.Left;
            offset = Math.Max(0, Math.Min(t.Width, offset));
            return mPlayMin + (int)((long)(mPlayMax - mPlayMin) * offset / t.Width);
        }

        private void ChangeByUser(int value)
        {
            if (value == mPlayValue)
                return;
            ProgressEventArgs e = new ProgressEventArgs(value);
            OnProgressChanged(e);
            if (!e.Cancel)
                tbPlayValue = value;
        }

        protected virtual void OnProgressChanged(ProgressEventArgs e)
        {
            EventHandler<ProgressEventArgs> handler = ProgressChanged;
            if (handler != null)
                handler(this, e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button != MouseButtons.Left || !mCanDragValue || !Enabled || mIsWaiting)
                return;
            mDragging = true;
            mDotState = MouseStates.MouseDown;
            ChangeByUser(ValueAt(e.X));
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (mDragging)
                ChangeByUser(ValueAt(e.X));
            else if (mDotState != MouseStates.MouseHover)
            {
                mDotState = MouseStates.MouseHover;
                Invalidate();
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            mDragging = false;
            mDotState = ClientRectangle.Contains(e.Location) ? MouseStates.MouseHover : MouseStates.MouseLeave;
            Invalidate();
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (!mDragging)
            {
                mDotState = MouseStates.MouseLeave;
                Invalidate();
            }
        }

        private Rectangle Part(int pixels)
        {
            Rectangle t = Track;
            return mDirection == tbBarDirection.RightToLeft
                ? new Rectangle(t.Right - pixels, t.Y, pixels, t.Height)
                : new Rectangle(t.X, t.Y, pixels, t.Height);
        }

        private void FillPart(Graphics g, Rectangle r, Image img, Color color)
        {
            if (r.Width <= 0 || r.Height <= 0)
                return;
            if (img != null)
                GuiHelper.DrawImage(g, r, mSplit, img);
            else
                g.FillRectangle(GuiHelper.GetCacheBrush(color), r);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            Rectangle t = Track;
            FillPart(g, t, mBackgroundImage, Color.FromArgb(214, 219, 226));
            if (mIsWaiting)
            {
                int w = Math.Max(10, t.Width / 4);
                int pos = mWaitOffset <= t.Width ? mWaitOffset : t.Width * 2 - mWaitOffset;
                Rectangle block = Rectangle.Intersect(t, new Rectangle(t.X + pos - w / 2, t.Y, w, t.Height));
                FillPart(g, block, mPlayImage, Color.FromArgb(32, 151, 212));
            }
            else
            {
                FillPart(g, Part(ToPixels(mDownValue, mDownMin, mDownMax)), mDownloadImage, Color.FromArgb(176, 196, 222));
                int played = ToPixels(mPlayValue, mPlayMin, mPlayMax);
                FillPart(g, Part(played), mPlayImage, Color.FromArgb(32, 151, 212));
                if (mShowDot)
                    PaintDot(g, t, played);
            }
            if (mShowText)
            {
                string text = Text.Length > 0 ? Text : (mPlayMax > mPlayMin ? (100L * (mPlayValue - mPlayMin) / (mPlayMax - mPlayMin)) + "%" : "");
                GuiHelper.DrawText(g, text, Font, ClientRectangle, ForeColor, Color.Transparent, ContentAlignment.MiddleCenter, Enabled);
            }
            base.OnPaint(e);
        }

        private void PaintDot(Graphics g, Rectangle t, int played)
        {
            Image dot = mDotState == MouseStates.MouseDown ? mDotMouseDown : mDotState == MouseStates.MouseHover ? mDotMouseHover : null;
            dot = dot ?? mDotMouseLeave;
            if (dot == null && mDotImage != null)
                dot = GuiHelper.GetMouseStateImage(mDotImage, Math.Min((int)mDotState, (int)mDotImageState - 1), (int)mDotImageState);
            int x = mDirection == tbBarDirection.RightToLeft ? t.Right - played : t.X + played;
            if (dot != null)
            {
                g.DrawImage(dot, x - dot.Width / 2, (ClientSize.Height - dot.Height) / 2, dot.Width, dot.Height);
                return;
            }
            int d = Math.Max(6, ClientSize.Height - 2);
            SmoothingMode mode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.FillEllipse(GuiHelper.GetCacheBrush(Color.White), x - d / 2, (ClientSize.Height - d) / 2, d, d);
            g.DrawEllipse(GuiHelper.GetCachePen(Color.FromArgb(32, 151, 212)), x - d / 2, (ClientSize.Height - d) / 2, d - 1, d - 1);
            g.SmoothingMode = mode;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && mWaitTimer != null)
            {
                mWaitTimer.Dispose();
                mWaitTimer = null;
            }
            base.Dispose(disposing);
        }

        #endregion
    }
}
