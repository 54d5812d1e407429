using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbBaseGuiForm
    {
        private const int WM_NCHITTEST = 0x84;
        private const int HTCLIENT = 1, HTLEFT = 10, HTRIGHT = 11, HTTOP = 12, HTTOPLEFT = 13, HTTOPRIGHT = 14,
            HTBOTTOM = 15, HTBOTTOMLEFT = 16, HTBOTTOMRIGHT = 17;

        private bool mCanResize;
        private int mFrameWidth = 3;

        /// <summary>Whether a frameless window can be sized by dragging its edges (the FrameWidth pixels along them).</summary>
        [DefaultValue(false)]
        public bool CanResize
        {
            get { return mCanResize; }
            set { mCanResize = value; }
        }

        /// <summary>Width in pixels of the edge that sizes the window when CanResize is set.</summary>
        [DefaultValue(3)]
        public int FrameWidth
        {
            get { return mFrameWidth; }
            set { mFrameWidth = value < 0 ? 0 : value; }
        }

        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);
            if (m.Msg != WM_NCHITTEST || !mCanResize || mFrameWidth <= 0 || FormBorderStyle != FormBorderStyle.None ||
                WindowState != FormWindowState.Normal || m.Result.ToInt64() != HTCLIENT)
                return;
            long lp = m.LParam.ToInt64();
            Point p = PointToClient(new Point((short)(lp & 0xFFFF), (short)((lp >> 16) & 0xFFFF)));
            bool left = p.X < mFrameWidth, right = p.X >= ClientSize.Width - mFrameWidth;
            bool top = p.Y < mFrameWidth, bottom = p.Y >= ClientSize.Height - mFrameWidth;
            int hit = top ? (left ? HTTOPLEFT : right ? HTTOPRIGHT : HTTOP)
                : bottom ? (left ? HTBOTTOMLEFT : right ? HTBOTTOMRIGHT : HTBOTTOM)
                : left ? HTLEFT : right ? HTRIGHT : HTCLIENT;
            m.Result = (System.IntPtr)hit;
        }
    }
}
