using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>Picture box with a background image stretched by its nine-grid, and sizing to its image.</summary>
    public class tbPictureBox : PictureBox
    {
        private Image mBackgroundImage;
        private tbSplitStructure mSplit;
        private bool mAutoSize;

        [DefaultValue(null)]
        public Image tbBackgroundImage
        {
            get { return mBackgroundImage; }
            set { mBackgroundImage = value; ApplyAutoSize(); Invalidate(); }
        }

        /// <summary>Nine-grid margins "left,top,right,bottom" of tbBackgroundImage.</summary>
        public string tbSplit
        {
            get { return mSplit.GetString; }
            set { mSplit = new tbSplitStructure(value); Invalidate(); }
        }

        /// <summary>Sizes the box to its image (or its background image).</summary>
        [DefaultValue(false)]
        public bool tbAutoSize
        {
            get { return mAutoSize; }
            set { mAutoSize = value; ApplyAutoSize(); }
        }

        private void ApplyAutoSize()
        {
            if (!mAutoSize)
                return;
            Image img = Image ?? mBackgroundImage;
            if (img != null)
                Size = img.Size;
        }

        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            base.OnPaintBackground(pevent);
            if (mBackgroundImage != null)
                GuiHelper.DrawBackground(pevent.Graphics, ClientRectangle, mSplit, mBackgroundImage);
        }
    }
}
