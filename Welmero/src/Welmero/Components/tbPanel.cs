using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Panel that paints a background image (stretched by the nine-grid of tbSplit, or at its
    /// own size), an optional watermark image and an optional border.
    /// </summary>
    public class tbPanel : Panel
    {
        /// <summary>
        /// How the background image is laid out: stretched over the panel by its nine-grid, at
        /// its own size in the upper left, or at its own size in the middle. The other names the
        /// forms use stand for one of these.
        /// </summary>
        public enum tbSizeMode
        {
            StretchImage = 0,
            Stretch = StretchImage,
            Fill = StretchImage,
            AutoFill = StretchImage,
            Scaled = StretchImage,
            Adaption = StretchImage,
            Autofit = StretchImage,
            BackImage = StretchImage,
            BackgroundImageEx = StretchImage,
            Split = StretchImage,
            GradientFill = StretchImage,
            Content = StretchImage,
            zoneMode = StretchImage,
            ChildControl = StretchImage,
            RelativeParentClientRectangle = StretchImage,
            Free = StretchImage,
            Fixed = 1,
            Fixed_Width = Fixed,
            Auto = Fixed,
            AutoSize = Fixed,
            AutoOuterSize = Fixed,
            AutoSizeExHeight = Fixed,
            AutoSizeHeight = Fixed,
            AutoWidth = Fixed,
            AutoGrowToControlHeight = Fixed,
            CenterImage = 2,
        }

        private Image mBackgroundImage;
        private tbSplitStructure mSplit;
        private tbSizeMode mSizeMode = tbSizeMode.StretchImage;
        private Image mWatermark;
        private Point mWatermarkLocation = Point.Empty;
        private ContentAlignment mWatermarkAlignment = ContentAlignment.TopLeft;
        private bool mShowWatermark;
        private bool mShowBorder;
        private bool mEnabled = true;

        public tbPanel()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
        }

        [DefaultValue(null)]
        public Image tbBackgroundImage
        {
            get { return mBackgroundImage; }
            set { mBackgroundImage = value; Invalidate(); }
        }

        /// <summary>Nine-grid margins "left,top,right,bottom" of tbBackgroundImage.</summary>
        public string tbSplit
        {
            get { return mSplit.GetString; }
            set { mSplit = new tbSplitStructure(value); Invalidate(); }
        }

        [DefaultValue(tbSizeMode.StretchImage)]
        public tbSizeMode SizeMode
        {
            get { return mSizeMode; }
            set { mSizeMode = value; Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbWatermark
        {
            get { return mWatermark; }
            set { mWatermark = value; Invalidate(); }
        }

        /// <summary>Offset of the watermark from the corner tbWatermarkAlignment names.</summary>
        public Point tbWatermarkLocation
        {
            get { return mWatermarkLocation; }
            set { mWatermarkLocation = value; Invalidate(); }
        }

        /// <summary>Another name of tbWatermarkLocation.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Point tbWatermarkPosition
        {
            get { return tbWatermarkLocation; }
            set { tbWatermarkLocation = value; }
        }

        [DefaultValue(ContentAlignment.TopLeft)]
        public ContentAlignment tbWatermarkAlignment
        {
            get { return mWatermarkAlignment; }
            set { mWatermarkAlignment = value; Invalidate(); }
        }

        /// <summary>Another name of tbWatermarkAlignment.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ContentAlignment tbWatermarkAlign
        {
            get { return tbWatermarkAlignment; }
            set { tbWatermarkAlignment = value; }
        }

        [DefaultValue(false)]
        public bool tbShowWatermark
        {
            get { return mShowWatermark; }
            set { mShowWatermark = value; Invalidate(); }
        }

        /// <summary>Draws a one-pixel border round the panel.</summary>
        [DefaultValue(false)]
        public bool tbShowBorder
        {
            get { return mShowBorder; }
            set { mShowBorder = value; Invalidate(); }
        }

        /// <summary>Enables or disables every control on the panel, the panel itself staying enabled.</summary>
        [DefaultValue(true)]
        public bool tbEnabled
        {
            get { return mEnabled; }
            set
            {
                mEnabled = value;
                foreach (Control c in Controls)
                    c.Enabled = value;
            }
        }

        /// <summary>Removes and disposes every control on the panel.</summary>
        public void RemoveAll()
        {
            SuspendLayout();
            while (Controls.Count > 0)
            {
                Control c = Controls[Controls.Count - 1];
                Controls.RemoveAt(Controls.Count - 1);
                c.Dispose();
            }
            ResumeLayout();
        }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            base.OnPaintBackground(e);
            Graphics g = e.Graphics;
            Rectangle client = ClientRectangle;
            if (mBackgroundImage != null)
            {
                switch (mSizeMode)
                {
                    case tbSizeMode.Fixed:
                        g.DrawImage(mBackgroundImage, new Rectangle(Point.Empty, mBackgroundImage.Size));
                        break;
                    case tbSizeMode.CenterImage:
                        g.DrawImage(mBackgroundImage, new Rectangle((client.Width - mBackgroundImage.Width) / 2, (client.Height - mBackgroundImage.Height) / 2, mBackgroundImage.Width, mBackgroundImage.Height));
                        break;
                    default:
                        GuiHelper.DrawBackground(g, client, mSplit, mBackgroundImage);
                        break;
                }
            }
            if (mShowWatermark && mWatermark != null)
            {
                Rectangle r = GuiHelper.AlignRectangle(client, mWatermark.Size, mWatermarkAlignment);
                r.Offset(mWatermarkLocation);
                g.DrawImage(mWatermark, r);
            }
            if (mShowBorder)
                g.DrawRectangle(GuiHelper.GetCachePen(SystemColors.ControlDark), 0, 0, client.Width - 1, client.Height - 1);
        }

    }
}
