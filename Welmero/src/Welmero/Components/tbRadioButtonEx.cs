/*
 * Custom-drawn toggle control that flips its Checked state on each click, raises CheckedChanged
 * and repaints itself. Painting fills the client area with BackColor, then draws the image for the
 * current state through GuiHelper.DrawBackground together with the split structure. Setting the
 * two-state image derives both state images from it, and each image setter invalidates the control
 * so the change shows at once.
 */
using System;
using System.Windows.Forms;
using System.Drawing.Imaging;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.ComponentModel;
using Microsoft.VisualBasic;
namespace Welmero.Components
{
    [DefaultEvent("CheckedChanged")]
    public partial class tbRadioButtonEx : UserControl
    {
        bool _checked = false;
        /// <summary>
        /// Raised only from OnClick, not when Checked is assigned in code.
        /// </summary>
        public event EventHandler CheckedChanged;
        tbSplitStructure tbSplit_Renamed;
        Image c_tbCheckedImage;
        Image c_tbUnCheckImage;
        Image c_tbTwoStateImage;
        public string tbSplit
        {
            get { return tbSplit_Renamed.GetString; }
        }
        public bool Checked
        {
            get
            {
                return _checked;
            }
            set
            {
                _checked = value;
                Invalidate();
            }
        }
        public Image tbCheckedImage
        {
            get { return c_tbCheckedImage; }
            set
            {
                c_tbCheckedImage = value;
                Invalidate();
            }
        }
        public Image tbUnCheckImage
        {
            get { return c_tbUnCheckImage; }
            set
            {
                c_tbUnCheckImage = value;
                Invalidate();
                return;
            }
        }
        public Image tbTwoStateImage
        {
            get { return c_tbTwoStateImage; }
            set
            {
                if (c_tbTwoStateImage != value)
                {
                    c_tbTwoStateImage = value;
                    // Both state images come from the same source image: checked uses arguments 1,
                    // 2 and unchecked 0, 2.
                    tbCheckedImage = GuiHelper.GetMouseStateImage(value, 1, 2);
                    tbUnCheckImage = GuiHelper.GetMouseStateImage(value, 0, 2);
                }
                // Repaints even when the same image is assigned again.
                Invalidate();
            }
        }
        public tbRadioButtonEx() : this(true)
        {
        }
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            // Each click toggles the state, so a second click unchecks it again.
            Checked = !Checked;
            // Copying the delegate to a local keeps the null check and the call on the same
            // instance.
            EventHandler handler = CheckedChanged;
            if (handler != null)
            {
                handler(this, new EventArgs());
            }
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            System.Drawing.SolidBrush sb;
            Image img = default(Image);
            base.OnPaint(e);
            // IIf evaluates both arguments and returns the image for the current state, which may
            // be null.
            img = (Image)Interaction.IIf(Checked, c_tbCheckedImage, c_tbUnCheckImage);
            e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
            sb = new System.Drawing.SolidBrush(this.BackColor);
            // Painting BackColor first keeps areas the image doesn't cover, or the whole control
            // when there is no image, from showing stale pixels.
            e.Graphics.FillRectangle(sb, this.ClientRectangle);
            sb.Dispose();
            if (img != null)
            {
                GuiHelper.DrawBackground(e.Graphics, this.ClientRectangle, tbSplit_Renamed, img);
            }
        }
        public tbRadioButtonEx(bool flag)
        {
            // With UserPaint and DoubleBuffer, OnPaint draws the whole control off-screen.
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint | ControlStyles.DoubleBuffer, true);
            UpdateStyles();
            InitializeComponent();
        }
    }
}
