using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Label that can carry an icon before its text, a text shadow, a "new" mark, and can scroll
    /// a text too long for it (tbShowScrolling). Without any of these it paints as a plain label.
    /// </summary>
    public partial class tbLabel : Label
    {
        private Image mIconImage;
        private ContentAlignment mIconImageAlign = ContentAlignment.MiddleLeft;
        private int mIconPlaceText = 2;
        private bool mHideImage;
        private bool mShadow;
        private Color mShadowColor = Color.FromArgb(22, 74, 160);
        private Point mShadowOffset = new Point(1, 1);
        private bool mAutoSize;
        private bool mAutoSizeEx;
        private bool mAdriftWhenHover;
        private bool mAdriftIconWhenHover;
        private bool mShowScrolling;
        private bool mShowNew;
        private bool mHover;
        private Timer mScrollTimer;
        private int mScrollOffset;
        private Image mGrayIconSource;
        private Image mGrayIcon;

        public tbLabel()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw, true);
        }

        /// <summary>The label's text (the same as Text).</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string tbText
        {
            get { return Text; }
            set { Text = value; }
        }

        [DefaultValue(null)]
        public Image tbIconImage
        {
            get { return mIconImage; }
            set { mIconImage = value; ApplyAutoSize(); Invalidate(); }
        }

        [DefaultValue(ContentAlignment.MiddleLeft)]
        public ContentAlignment tbIconImageAlign
        {
            get { return mIconImageAlign; }
            set { mIconImageAlign = value; Invalidate(); }
        }

        /// <summary>Gap between the icon and the text.</summary>
        [DefaultValue(2)]
        public int tbIconPlaceText
        {
            get { return mIconPlaceText; }
            set { mIconPlaceText = value; ApplyAutoSize(); Invalidate(); }
        }

        /// <summary>Hides the icon while keeping it set.</summary>
        [DefaultValue(false)]
        public bool tbHideImage
        {
            get { return mHideImage; }
            set { mHideImage = value; ApplyAutoSize(); Invalidate(); }
        }

        [DefaultValue(false)]
        public bool tbShadow
        {
            get { return mShadow; }
            set { mShadow = value; Invalidate(); }
        }

        public Color tbShadowColor
        {
            get { return mShadowColor; }
            set { mShadowColor = value; Invalidate(); }
        }

        public Point tbShadowOffset
        {
            get { return mShadowOffset; }
            set { mShadowOffset = value; Invalidate(); }
        }

        /// <summary>Cuts a text too long for the label with "..." (the same as AutoEllipsis).</summary>
        [DefaultValue(false)]
        public bool tbAutoEllipsis
        {
            get { return AutoEllipsis; }
            set { AutoEllipsis = value; Invalidate(); }
        }

        /// <summary>Another name of tbAutoEllipsis.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool tbEndEllipsis
        {
            get { return tbAutoEllipsis; }
            set { tbAutoEllipsis = value; }
        }

        /// <summary>Sizes the label to its icon, text and padding.</summary>
        [DefaultValue(false)]
        public bool tbAutoSize
        {
            get { return mAutoSize; }
            set { mAutoSize = value; ApplyAutoSize(); }
        }

        /// <summary>Sizes only the label's width to its icon, text and padding.</summary>
        [DefaultValue(false)]
        public bool tbAutoSizeEx
        {
            get { return mAutoSizeEx; }
            set { mAutoSizeEx = value; ApplyAutoSize(); }
        }

        /// <summary>Lifts the text a pixel while the mouse is over the label.</summary>
        [DefaultValue(false)]
        public bool tbAdriftWhenHover
        {
            get { return mAdriftWhenHover; }
            set { mAdriftWhenHover = value; Invalidate(); }
        }

        /// <summary>Lifts the icon a pixel while the mouse is over the label.</summary>
        [DefaultValue(false)]
        public bool tbAdriftIconWhenHover
        {
            get { return mAdriftIconWhenHover; }
            set { mAdriftIconWhenHover = value; Invalidate(); }
        }

        /// <summary>Scrolls a text wider than the label from right to left.</summary>
        [DefaultValue(false)]
        public bool tbShowScrolling
        {
            get { return mShowScrolling; }
            set { mShowScrolling = value; UpdateScrolling(); Invalidate(); }
        }

        /// <summary>Shows a "new" mark in the upper right.</summary>
        [DefaultValue(false)]
        public bool tbShowNew
        {
            get { return mShowNew; }
            set { mShowNew = value; Invalidate(); }
        }

        /// <summary>Shows the text as it is, an "&amp;" included.</summary>
        public void SetTextWithoutMnemonic(string text)
        {
            UseMnemonic = false;
            Text = text;
        }

        private Image Icon
        {
            get { return mHideImage ? null : mIconImage; }
        }

        private bool OwnerDrawn
        {
            get { return Icon != null || mShadow || mShowNew || (mAdriftWhenHover && mHover) || mScrollTimer != null; }
        }

        private int TextWidth
        {
            get { return string.IsNullOrEmpty(Text) ? 0 : TextRenderer.MeasureText(Text, Font, Size.Empty, TextFormatFlags.NoPrefix | TextFormatFlags.SingleLine).Width; }
        }

        private void ApplyAutoSize()
        {
            if (!mAutoSize && !mAutoSizeEx)
                return;
            Image icon = Icon;
            int width = Padding.Horizontal + TextWidth;
            int height = Padding.Vertical + Font.Height;
            if (icon != null)
            {
                width += icon.Width + (string.IsNullOrEmpty(Text) ? 0 : mIconPlaceText);
                height = Math.Max(height, Padding.Vertical + icon.Height);
            }
            if (mAutoSize)
                Size = new Size(width, height);
            else
                Width = width;
        }

        private void UpdateScrolling()
        {
            bool scroll = mShowScrolling && TextWidth > ClientSize.Width - Padding.Horizontal && !IsDisposed;
            if (scroll && mScrollTimer == null)
            {
                mScrollOffset = 0;
                mScrollTimer = new Timer();
                mScrollTimer.Interval = 60;
                mScrollTimer.Tick += (s, e) =>
                {
                    mScrollOffset++;
                    if (mScrollOffset > TextWidth)
                        mScrollOffset = -ClientSize.Width;
                    Invalidate();
                };
                mScrollTimer.Start();
            }
            else if (!scroll && mScrollTimer != null)
            {
                mScrollTimer.Dispose();
                mScrollTimer = null;
                mScrollOffset = 0;
            }
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            ApplyAutoSize();
            UpdateScrolling();
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            ApplyAutoSize();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            UpdateScrolling();
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            mHover = true;
            if (mAdriftWhenHover || mAdriftIconWhenHover)
                Invalidate();
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            mHover = false;
            if (mAdriftWhenHover || mAdriftIconWhenHover)
                Invalidate();
            base.OnMouseLeave(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (!OwnerDrawn)
            {
                base.OnPaint(e);
                return;
            }
            Graphics g = e.Graphics;
            Rectangle content = new Rectangle(Padding.Left, Padding.Top, ClientSize.Width - Padding.Horizontal, ClientSize.Height - Padding.Vertical);
            Rectangle textRect = content;
            Image icon = Icon;
            if (icon != null)
            {
                Rectangle iconRect = GuiHelper.AlignRectangle(content, icon.Size, mIconImageAlign);
                switch (mIconImageAlign)
                {
                    case ContentAlignment.TopRight:
                    case ContentAlignment.MiddleRight:
                    case ContentAlignment.BottomRight:
                        textRect = Rectangle.FromLTRB(content.Left, content.Top, iconRect.Left - mIconPlaceText, content.Bottom);
                        break;
                    case ContentAlignment.TopCenter:
                    case ContentAlignment.MiddleCenter:
                    case ContentAlignment.BottomCenter:
                        break;
                    default:
                        textRect = Rectangle.FromLTRB(iconRect.Right + mIconPlaceText, content.Top, content.Right, content.Bottom);
                        break;
                }
                if (mAdriftIconWhenHover && mHover)
                    iconRect.Offset(0, -1);
                if (!Enabled)
                {
                    if (mGrayIconSource != icon)
                    {
                        mGrayIconSource = icon;
                        mGrayIcon = GuiHelper.CreateDisabledImage(icon);
                    }
                    icon = mGrayIcon;
                }
                g.DrawImage(icon, iconRect);
            }
            if (mAdriftWhenHover && mHover)
                textRect.Offset(0, -1);
            if (mScrollTimer != null)
            {
                g.SetClip(textRect);
                textRect = new Rectangle(textRect.X - mScrollOffset, textRect.Y, Math.Max(textRect.Width, TextWidth), textRect.Height);
            }
            if (!string.IsNullOrEmpty(Text))
            {
                ContentAlignment align = mScrollTimer != null ? ContentAlignment.MiddleLeft : TextAlign;
                bool ellipsis = AutoEllipsis && mScrollTimer == null;
                if (mShadow)
                {
                    Rectangle shadowRect = textRect;
                    shadowRect.Offset(mShadowOffset);
                    GuiHelper.DrawText(g, Text, Font, shadowRect, mShadowColor, Color.Transparent, align, true, ellipsis);
                }
                GuiHelper.DrawText(g, Text, Font, textRect, ForeColor, Color.Transparent, align, Enabled, ellipsis);
            }
            g.ResetClip();
            if (mShowNew)
                GuiHelper.DrawNewMark(g, Width, Font);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && mScrollTimer != null)
            {
                mScrollTimer.Dispose();
                mScrollTimer = null;
            }
            base.Dispose(disposing);
        }
    }
}
