using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbBaseGuiForm
    {
        private bool mHasBottom;
        private bool mHasLeft;
        private bool mEdgesHooked;

        /// <summary>Whether the window paints an edge along its bottom.</summary>
        public bool tbHasBottom
        {
            get { return mHasBottom; }
            set { mHasBottom = value; HookEdges(); }
        }

        /// <summary>Whether the window paints an edge along its left side.</summary>
        public bool tbHasLeft
        {
            get { return mHasLeft; }
            set { mHasLeft = value; HookEdges(); }
        }

        /// <summary>The title of the window (its Text), as the converter's designer names it.</summary>
        public string tbTitle
        {
            get { return Text; }
            set { Text = value; }
        }

        private void HookEdges()
        {
            if (!mEdgesHooked)
            {
                mEdgesHooked = true;
                Paint += PaintEdges;
            }
            Invalidate();
        }

        private void PaintEdges(object sender, PaintEventArgs e)
        {
            using (Pen pen = new Pen(Color.FromArgb(187, 195, 206)))
            {
                if (mHasBottom)
                    e.Graphics.DrawLine(pen, 0, ClientSize.Height - 1, ClientSize.Width - 1, ClientSize.Height - 1);
                if (mHasLeft)
                    e.Graphics.DrawLine(pen, 0, 0, 0, ClientSize.Height - 1);
            }
        }
    }
}
