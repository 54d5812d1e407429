using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Frameless window whose look is one picture with its transparency (SetPngBackground).
    /// It follows the mouse by itself (MouseState, OnCheckMouseEnter), since such windows are
    /// often click-through.
    /// </summary>
    public class PNGForm : tbBaseForm
    {
        private readonly Timer mMouseTimer;
        private MouseAction mMouseState = MouseAction.MouseOut;

        public PNGForm()
        {
            FormBorderStyle = FormBorderStyle.None;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            BackgroundImageLayout = ImageLayout.Stretch;
            mMouseTimer = new Timer();
            mMouseTimer.Interval = 200;
            mMouseTimer.Tick += MouseTimer_Tick;
        }

        /// <summary>Whether the mouse is over the window, as the last check found.</summary>
        public MouseAction MouseState
        {
            get { return mMouseState; }
        }

        /// <summary>
        /// Shows the picture as the window, at the picture's size when the window has none yet.
        /// The opacity is 0..1, or 0..255.
        /// </summary>
        public void SetPngBackground(Image image, double opacity)
        {
            if (image != null && (Width <= 0 || Height <= 0))
                Size = image.Size;
            BackgroundImage = image;
            double value = opacity > 1 ? opacity / 255.0 : opacity;
            Opacity = Math.Max(0, Math.Min(1, value));
            Invalidate();
        }

        /// <summary>Asked while the mouse is over the window; true marks it as entered.</summary>
        protected virtual bool OnCheckMouseEnter(Point pos)
        {
            return Bounds.Contains(pos);
        }

        private void MouseTimer_Tick(object sender, EventArgs e)
        {
            Point pos = Cursor.Position;
            bool inside = Bounds.Contains(pos) && OnCheckMouseEnter(pos);
            mMouseState = inside ? MouseAction.MouseIn : MouseAction.MouseOut;
        }

        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            mMouseTimer.Enabled = Visible;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                mMouseTimer.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>
    /// Window whose picture background is a PNGForm kept just behind it (the window itself
    /// holds the controls).
    /// </summary>
    public class PNGControlBase : tbBaseForm
    {
        protected PNGForm mPNGForm;

        public PNGControlBase()
        {
            FormBorderStyle = FormBorderStyle.None;
            mPNGForm = new PNGForm();
        }

        /// <summary>The picture window behind this one.</summary>
        public PNGForm PNGForm
        {
            get { return mPNGForm; }
        }

        private void PlaceBackground()
        {
            if (mPNGForm.IsDisposed)
                return;
            mPNGForm.Bounds = Bounds;
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            if (mPNGForm.BackgroundImage != null && !mPNGForm.IsDisposed)
            {
                PlaceBackground();
                mPNGForm.Show();
                BringToFront();
            }
        }

        protected override void OnLocationChanged(EventArgs e)
        {
            base.OnLocationChanged(e);
            PlaceBackground();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            PlaceBackground();
        }

        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            if (!Visible && !mPNGForm.IsDisposed)
                mPNGForm.Hide();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                mPNGForm.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>A PNGControlBase window that the user may also resize by its lower right corner.</summary>
    public class PNGControlForm : PNGControlBase
    {
        private const int Grip = 8;
        private bool mCanResize = true;
        private bool mResizing;
        private Point mResizeStart;
        private Size mSizeStart;

        /// <summary>Whether the lower right corner resizes the window.</summary>
        public bool CanResizeForm
        {
            get { return mCanResize; }
            set { mCanResize = value; }
        }

        /// <summary>Another name of CanResizeForm.</summary>
        public bool CanResize
        {
            get { return mCanResize; }
            set { mCanResize = value; }
        }

        private bool OnGrip(Point p)
        {
            return mCanResize && p.X >= ClientSize.Width - Grip && p.Y >= ClientSize.Height - Grip;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left && OnGrip(e.Location))
            {
                mResizing = true;
                mResizeStart = PointToScreen(e.Location);
                mSizeStart = Size;
                return;
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (mResizing)
            {
                Point p = PointToScreen(e.Location);
                Size = new Size(Math.Max(MinimumSize.Width, mSizeStart.Width + p.X - mResizeStart.X), Math.Max(MinimumSize.Height, mSizeStart.Height + p.Y - mResizeStart.Y));
                return;
            }
            Cursor = OnGrip(e.Location) ? Cursors.SizeNWSE : Cursors.Default;
            base.OnMouseMove(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            mResizing = false;
            base.OnMouseUp(e);
        }
    }
}
