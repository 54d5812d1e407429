using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>Flat progress bar in ProgressColor with a state text over it.</summary>
    public class tbProgressBar : Control
    {
        private long mMinimum;
        private long mMaximum = 100;
        private long mValue;
        private string mStateText = "";
        private ContentAlignment mStateTextAlign = ContentAlignment.MiddleCenter;
        private Color mProgressColor = Color.FromArgb(32, 151, 212);
        private Color mHighlightColor = Color.FromArgb(214, 219, 226);

        public tbProgressBar()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
                     ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
            Size = new Size(100, 16);
        }

        [DefaultValue(0L)]
        public long Minimum
        {
            get { return mMinimum; }
            set { mMinimum = value; Value = mValue; }
        }

        [DefaultValue(100L)]
        public long Maximum
        {
            get { return mMaximum; }
            set { mMaximum = value; Value = mValue; }
        }

        /// <summary>The value, kept within Minimum..Maximum.</summary>
        [DefaultValue(0L)]
        public long Value
        {
            get { return mValue; }
            set { mValue = Math.Max(mMinimum, Math.Min(mMaximum, value)); Invalidate(); }
        }

        /// <summary>Text drawn over the bar.</summary>
        [DefaultValue("")]
        public string StateText
        {
            get { return mStateText; }
            set { mStateText = value ?? ""; Invalidate(); }
        }

        [DefaultValue(ContentAlignment.MiddleCenter)]
        public ContentAlignment StateTextTextAlign
        {
            get { return mStateTextAlign; }
            set { mStateTextAlign = value; Invalidate(); }
        }

        public Color ProgressColor
        {
            get { return mProgressColor; }
            set { mProgressColor = value; Invalidate(); }
        }

        /// <summary>Colour of the part not yet done.</summary>
        public Color HighlightColor
        {
            get { return mHighlightColor; }
            set { mHighlightColor = value; Invalidate(); }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            Rectangle r = ClientRectangle;
            g.FillRectangle(GuiHelper.GetCacheBrush(mHighlightColor), r);
            if (mMaximum > mMinimum)
            {
                int w = (int)(r.Width * (mValue - mMinimum) / (mMaximum - mMinimum));
                g.FillRectangle(GuiHelper.GetCacheBrush(mProgressColor), r.X, r.Y, w, r.Height);
            }
            string text = mStateText.Length > 0 ? mStateText : Text;
            GuiHelper.DrawText(g, text, Font, r, ForeColor, Color.Transparent, mStateTextAlign, Enabled, true);
            base.OnPaint(e);
        }
    }
}
