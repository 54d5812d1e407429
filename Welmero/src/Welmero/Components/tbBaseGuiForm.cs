using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Frameless window of the program: it paints its own background image (stretched by the
    /// nine-grid of tbSplit), its title and watermark, and works the title-bar buttons the
    /// designer places on it by name (btn_close, btn_minimize, btn_normal / btn_max).
    /// </summary>
    public partial class tbBaseGuiForm : tbBaseForm
    {
        private Image mGuiBackground;
        private tbSplitStructure mSplit;
        private bool mShowTitleOnForm;
        private bool mShowTitlemark;
        private Point mTitleLocation = new Point(10, 8);
        private Font mTitleFont;
        private Font mDefaultTitleFont;
        private Color mTitleForeColor = Color.Black;
        private Color mTitleBackColor = Color.Transparent;
        private bool mShowWatermark;
        private Image mGuiWatermark;
        private bool mAutoSetFormSize;
        private int mHoldOnTimer;
        private bool mTitleButtonsHooked;

        /// <summary>Background image of the window, stretched by the nine-grid of tbSplit.</summary>
        [DefaultValue(null)]
        public Image tbGuiBackground
        {
            get { return mGuiBackground; }
            set
            {
                mGuiBackground = value;
                Invalidate();
            }
        }

        /// <summary>Another name of tbGuiBackground.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Image tbBackgroundImage
        {
            get { return tbGuiBackground; }
            set { tbGuiBackground = value; }
        }

        /// <summary>Nine-grid margins "left,top,right,bottom" of tbGuiBackground.</summary>
        public string tbSplit
        {
            get { return mSplit.GetString; }
            set
            {
                mSplit = new tbSplitStructure(value);
                Invalidate();
            }
        }

        /// <summary>Whether the window's Text is painted as its title.</summary>
        [DefaultValue(false)]
        public bool tbShowTitleOnForm
        {
            get { return mShowTitleOnForm; }
            set
            {
                mShowTitleOnForm = value;
                Invalidate();
            }
        }

        /// <summary>Whether the window's icon is painted before the title.</summary>
        [DefaultValue(false)]
        public bool tbShowTitlemark
        {
            get { return mShowTitlemark; }
            set
            {
                mShowTitlemark = value;
                Invalidate();
            }
        }

        public Point tbTitleLocation
        {
            get { return mTitleLocation; }
            set
            {
                mTitleLocation = value;
                Invalidate();
            }
        }

        /// <summary>Font of the title; the window's font in bold when none is set.</summary>
        public Font tbTitleFont
        {
            get
            {
                if (mTitleFont != null)
                    return mTitleFont;
                if (mDefaultTitleFont == null)
                    mDefaultTitleFont = new Font(Font, FontStyle.Bold);
                return mDefaultTitleFont;
            }
            set
            {
                mTitleFont = value;
                Invalidate();
            }
        }

        public Color tbTitleForeColor
        {
            get { return mTitleForeColor; }
            set
            {
                mTitleForeColor = value;
                Invalidate();
            }
        }

        public Color tbTitleBackColor
        {
            get { return mTitleBackColor; }
            set
            {
                mTitleBackColor = value;
                Invalidate();
            }
        }

        /// <summary>Whether tbGuiWatermark is painted in the lower right corner.</summary>
        [DefaultValue(false)]
        public bool tbShowWatermark
        {
            get { return mShowWatermark; }
            set
            {
                mShowWatermark = value;
                Invalidate();
            }
        }

        [DefaultValue(null)]
        public Image tbGuiWatermark
        {
            get { return mGuiWatermark; }
            set
            {
                mGuiWatermark = value;
                Invalidate();
            }
        }

        /// <summary>Another name of FormRoundValue.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int FilletRadius
        {
            get { return FormRoundValue; }
            set { FormRoundValue = value; }
        }

        /// <summary>Whether the window that shows this one may size it to its own area (read by that window).</summary>
        [DefaultValue(false)]
        public bool tbAutoSetFormSize
        {
            get { return mAutoSetFormSize; }
            set { mAutoSetFormSize = value; }
        }

        /// <summary>Seconds the window is kept after its work is done (kept for the windows that set it).</summary>
        [DefaultValue(0)]
        public int tbHoldOnTimer
        {
            get { return mHoldOnTimer; }
            set { mHoldOnTimer = value; }
        }

        protected override void OnLoad(EventArgs e)
        {
            HookTitleButtons(this);
            base.OnLoad(e);
        }

        /// <summary>Runs each time the window is about to be shown (also a page shown again in its host).</summary>
        protected virtual void BeforeFormShow()
        {
        }

        /// <summary>Releases what the window holds (threads, sub-windows) before it goes; a window that holds nothing has nothing to do.</summary>
        public virtual void DisposeResources()
        {
        }

        protected override void OnVisibleChanged(EventArgs e)
        {
            if (Visible && !IsDisposed)
                BeforeFormShow();
            base.OnVisibleChanged(e);
        }

        /// <summary>
        /// The title-bar buttons are plain tbButtons named by convention; the window gives them
        /// their work once. A window that handles one itself as well still closes the same way.
        /// </summary>
        private void HookTitleButtons(Control parent)
        {
            if (mTitleButtonsHooked)
                return;
            mTitleButtonsHooked = true;
            foreach (Control c in FindControls(parent))
            {
                if (!(c is tbButton))
                    continue;
                switch (c.Name)
                {
                    case "btn_close":
                        c.Click += (s, a) => Close();
                        break;
                    case "btn_minimize":
                        c.Click += (s, a) => WindowState = FormWindowState.Minimized;
                        break;
                    case "btn_normal":
                    case "btn_max":
                        c.Click += (s, a) => WindowState = WindowState == FormWindowState.Maximized ? FormWindowState.Normal : FormWindowState.Maximized;
                        break;
                }
            }
        }

        private static System.Collections.Generic.IEnumerable<Control> FindControls(Control parent)
        {
            foreach (Control c in parent.Controls)
            {
                // Windows placed inside this one have their own title buttons.
                if (c is Form)
                    continue;
                yield return c;
                foreach (Control child in FindControls(c))
                    yield return child;
            }
        }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            base.OnPaintBackground(e);
            if (mGuiBackground != null)
                GuiHelper.DrawBackground(e.Graphics, ClientRectangle, mSplit, mGuiBackground);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (mShowTitleOnForm)
                PaintTitle(e.Graphics);
            if (mShowWatermark && mGuiWatermark != null)
            {
                Rectangle r = WatermarkBounds();
                e.Graphics.DrawImage(mGuiWatermark, r);
            }
            base.OnPaint(e);
        }

        private void PaintTitle(Graphics g)
        {
            int x = mTitleLocation.X;
            Font font = tbTitleFont;
            if (mShowTitlemark && Icon != null)
            {
                int size = Math.Max(16, font.Height);
                g.DrawIcon(Icon, new Rectangle(x, mTitleLocation.Y, size, size));
                x += size + 4;
            }
            if (string.IsNullOrEmpty(Text))
                return;
            Size textSize = TextRenderer.MeasureText(g, Text, font);
            Rectangle rect = new Rectangle(x, mTitleLocation.Y, Math.Min(textSize.Width, Math.Max(0, ClientSize.Width - x)), textSize.Height);
            if (mTitleBackColor.A != 0)
                g.FillRectangle(GuiHelper.GetCacheBrush(mTitleBackColor), rect);
            GuiHelper.DrawText(g, Text, font, rect, mTitleForeColor, Color.Transparent, ContentAlignment.MiddleLeft, true, true);
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            mDefaultTitleFont = null;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (mShowTitleOnForm)
                Invalidate();
        }
    }
}
