using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Search box: a magnifier at the left (with an arrow that raises SearchTypeClick when
    /// ShowMore is on), a clear mark at the right that empties the box and raises ClearClick,
    /// a grey hint while empty, and, with Timer on, TextChangedByTimer once the typing has
    /// paused for TimerInterval seconds.
    /// </summary>
    [DefaultEvent("TextChangedByTimer")]
    public class tbSearch : tbTextBox
    {
        private const int GlyphWidth = 18;
        private const int MoreWidth = 8;

        private bool mShowSearch = true;
        private bool mShowMore;
        private bool mShowClear = true;
        private bool mShowClearAlways;
        private bool mTimer;
        private double mTimerInterval = 0.5;
        private string mTitleText = "";
        private System.Windows.Forms.Timer mTypingTimer;

        public event EventHandler TextChangedByTimer;
        public event EventHandler ClearClick;
        public event EventHandler SearchTypeClick;

        public tbSearch()
        {
            tbSelMark = true;
            Size = new Size(170, 23);
        }

        /// <summary>Grey hint shown while the box is empty.</summary>
        [DefaultValue("")]
        public string SearchTipText
        {
            get { return TextTip; }
            set { TextTip = value; }
        }

        /// <summary>Another name of SearchTipText.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string watermarkText
        {
            get { return TextTip; }
            set { TextTip = value; }
        }

        /// <summary>Shows the hint in the empty box.</summary>
        public void ShowHint(string text)
        {
            TextTip = text;
        }

        /// <summary>The text searched for.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string SearchText
        {
            get { return Text; }
            set { Text = value; }
        }

        /// <summary>Another name of SearchTipText (the windows give it their hint).</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string tbText
        {
            get { return TextTip; }
            set { TextTip = value; }
        }

        /// <summary>Text drawn before the box, e.g. what is searched.</summary>
        [DefaultValue("")]
        public string TitleText
        {
            get { return mTitleText; }
            set { mTitleText = value ?? ""; LayoutInput(); Invalidate(); }
        }

        [DefaultValue(true)]
        public bool ShowSearch
        {
            get { return mShowSearch; }
            set { mShowSearch = value; LayoutInput(); Invalidate(); }
        }

        /// <summary>Shows an arrow beside the magnifier; clicking them raises SearchTypeClick.</summary>
        [DefaultValue(false)]
        public bool ShowMore
        {
            get { return mShowMore; }
            set { mShowMore = value; LayoutInput(); Invalidate(); }
        }

        /// <summary>Another name of ShowMore.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool SearchMore
        {
            get { return ShowMore; }
            set { ShowMore = value; }
        }

        /// <summary>Shows the clear mark while the box holds text.</summary>
        [DefaultValue(true)]
        public bool ShowClear
        {
            get { return mShowClear; }
            set { mShowClear = value; LayoutInput(); Invalidate(); }
        }

        /// <summary>Shows the clear mark also while the box is empty.</summary>
        [DefaultValue(false)]
        public bool ShowClearAlways
        {
            get { return mShowClearAlways; }
            set { mShowClearAlways = value; LayoutInput(); Invalidate(); }
        }

        /// <summary>Whether TextChangedByTimer is raised.</summary>
        [DefaultValue(false)]
        public bool Timer
        {
            get { return mTimer; }
            set { mTimer = value; }
        }

        /// <summary>Another name of Timer.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool TimerEnabled
        {
            get { return mTimer; }
            set { mTimer = value; }
        }

        /// <summary>Seconds of quiet after typing before TextChangedByTimer is raised.</summary>
        [DefaultValue(0.5)]
        public double TimerInterval
        {
            get { return mTimerInterval; }
            set { mTimerInterval = value; }
        }

        /// <summary>Another name of TimerInterval.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public double TimerThreshold
        {
            get { return mTimerInterval; }
            set { mTimerInterval = value; }
        }

        /// <summary>Whether the edit box has the focus.</summary>
        [Browsable(false)]
        public new bool Focused
        {
            get { return txtInput.Focused; }
        }

        public void SelectAll()
        {
            txtInput.SelectAll();
        }

        private int TitleWidth
        {
            get { return mTitleText.Length == 0 ? 0 : TextRenderer.MeasureText(mTitleText, Font).Width + 2; }
        }

        private Rectangle SearchGlyphArea
        {
            get { return mShowSearch || mShowMore ? new Rectangle(1 + TitleWidth, 1, (mShowSearch ? GlyphWidth : 4) + (mShowMore ? MoreWidth : 0), Math.Max(0, ClientSize.Height - 2)) : Rectangle.Empty; }
        }

        private bool ClearVisible
        {
            get { return mShowClearAlways || (mShowClear && Text.Length > 0); }
        }

        private Rectangle ClearArea
        {
            get { return new Rectangle(ClientSize.Width - GlyphWidth - 1, 1, GlyphWidth, Math.Max(0, ClientSize.Height - 2)); }
        }

        protected override Rectangle GetInputArea()
        {
            Rectangle area = base.GetInputArea();
            int left = Math.Max(area.Left, 3 + TitleWidth + (mShowSearch || mShowMore ? SearchGlyphArea.Width : 0));
            int right = area.Right - ((mShowClear || mShowClearAlways) ? GlyphWidth : 0);
            return Rectangle.FromLTRB(left, area.Top, Math.Max(left, right), area.Bottom);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
            if (!mTimer)
                return;
            if (mTypingTimer == null)
            {
                mTypingTimer = new System.Windows.Forms.Timer();
                mTypingTimer.Tick += TypingTimer_Tick;
            }
            mTypingTimer.Stop();
            mTypingTimer.Interval = Math.Max(1, (int)(mTimerInterval * 1000));
            mTypingTimer.Start();
        }

        private void TypingTimer_Tick(object sender, EventArgs e)
        {
            mTypingTimer.Stop();
            OnTextChangedByTimer(EventArgs.Empty);
        }

        protected virtual void OnTextChangedByTimer(EventArgs e)
        {
            EventHandler handler = TextChangedByTimer;
            if (handler != null)
                handler(this, e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            bool hand = (ClearVisible && ClearArea.Contains(e.Location)) || (mShowMore && SearchGlyphArea.Contains(e.Location));
            Cursor = hand ? Cursors.Hand : Cursors.Default;
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left)
                return;
            if (ClearVisible && ClearArea.Contains(e.Location))
                Clear();
            else if (mShowMore && SearchGlyphArea.Contains(e.Location))
                OnSearchTypeClick(EventArgs.Empty);
            else
                txtInput.Focus();
        }

        /// <summary>Empties the box and raises ClearClick.</summary>
        private void Clear()
        {
            if (mTypingTimer != null)
                mTypingTimer.Stop();
            Text = "";
            EventHandler handler = ClearClick;
            if (handler != null)
                handler(this, EventArgs.Empty);
            if (mTimer)
                OnTextChangedByTimer(EventArgs.Empty);
        }

        protected virtual void OnSearchTypeClick(EventArgs e)
        {
            EventHandler handler = SearchTypeClick;
            if (handler != null)
                handler(this, e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            Color glyph = Enabled ? Color.FromArgb(120, 120, 120) : SystemColors.GrayText;
            SmoothingMode mode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            if (mTitleText.Length > 0)
                GuiHelper.DrawText(g, mTitleText, Font, new Rectangle(3, 0, TitleWidth, ClientSize.Height), ForeColor, Color.Transparent, ContentAlignment.MiddleLeft, Enabled);
            Rectangle area = SearchGlyphArea;
            if (mShowSearch)
            {
                int cx = area.X + 8, cy = area.Y + area.Height / 2 - 1;
                using (Pen pen = new Pen(glyph, 1.6f))
                {
                    g.DrawEllipse(pen, cx - 5, cy - 5, 9, 9);
                    g.DrawLine(pen, cx + 3, cy + 3, cx + 7, cy + 7);
                }
            }
            if (mShowMore)
            {
                int cx = area.Right - MoreWidth / 2 - 1, cy = area.Y + area.Height / 2;
                g.FillPolygon(GuiHelper.GetCacheBrush(glyph), new[] { new Point(cx - 3, cy - 1), new Point(cx + 4, cy - 1), new Point(cx, cy + 3) });
            }
            if (ClearVisible)
            {
                Rectangle c = ClearArea;
                int cx = c.X + c.Width / 2, cy = c.Y + c.Height / 2;
                using (Pen pen = new Pen(glyph, 1.6f))
                {
                    g.DrawLine(pen, cx - 4, cy - 4, cx + 4, cy + 4);
                    g.DrawLine(pen, cx - 4, cy + 4, cx + 4, cy - 4);
                }
            }
            g.SmoothingMode = mode;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && mTypingTimer != null)
            {
                mTypingTimer.Dispose();
                mTypingTimer = null;
            }
            base.Dispose(disposing);
        }
    }
}
