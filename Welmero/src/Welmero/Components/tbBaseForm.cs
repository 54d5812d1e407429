using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Base of every window: it carries the language, runs InitControls and then SetInterface
    /// when the window loads (SetInterface again whenever the language changes), asks
    /// BeforeFormClose before it closes, can be dragged by its surface when it has no frame, and
    /// rounds its corners by FormRoundValue.
    /// </summary>
    public partial class tbBaseForm : Form
    {
        private int mFormRoundValue;
        private bool mCanbeMove = true;
        private bool mMoving;
        private Point mMoveStart;

        public tbBaseForm()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw, true);
        }

        /// <summary>Radius of the rounded corners of a top-level window; 0 keeps it square.</summary>
        [DefaultValue(0)]
        public int FormRoundValue
        {
            get { return mFormRoundValue; }
            set
            {
                mFormRoundValue = value;
                UpdateRoundRegion();
            }
        }

        /// <summary>Whether a frameless window moves when its surface is dragged.</summary>
        [DefaultValue(true)]
        public bool CanbeMove
        {
            get { return mCanbeMove; }
            set { mCanbeMove = value; }
        }

        /// <summary>Creates and fills the controls; runs once, when the window loads.</summary>
        protected internal virtual void InitControls()
        {
        }

        /// <summary>Puts the language's texts on the controls; runs after InitControls and on a language change.</summary>
        protected internal virtual void SetInterface()
        {
        }

        /// <summary>Asked before the window closes; setting pblnCancelClose keeps it open.</summary>
        protected virtual void BeforeFormClose(ref bool pblnCancelClose)
        {
        }

        protected override void OnLoad(EventArgs e)
        {
            InitControls();
            SetInterface();
            base.OnLoad(e);
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            bool cancel = e.Cancel;
            BeforeFormClose(ref cancel);
            e.Cancel = cancel;
            base.OnFormClosing(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button == MouseButtons.Left && mCanbeMove && TopLevel && FormBorderStyle == FormBorderStyle.None && WindowState == FormWindowState.Normal)
            {
                mMoving = true;
                mMoveStart = e.Location;
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (mMoving && (e.Button & MouseButtons.Left) != 0)
                Location = new Point(Left + e.X - mMoveStart.X, Top + e.Y - mMoveStart.Y);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            mMoving = false;
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            UpdateRoundRegion();
        }

        private void UpdateRoundRegion()
        {
            if (!TopLevel || FormBorderStyle != FormBorderStyle.None)
                return;
            if (mFormRoundValue <= 0 || WindowState == FormWindowState.Maximized)
            {
                if (Region != null)
                    Region = null;
                return;
            }
            int d = Math.Min(mFormRoundValue * 2, Math.Min(Width, Height));
            if (d <= 0)
                return;
            using (GraphicsPath path = new GraphicsPath())
            {
                path.AddArc(0, 0, d, d, 180, 90);
                path.AddArc(Width - d, 0, d, d, 270, 90);
                path.AddArc(Width - d, Height - d, d, d, 0, 90);
                path.AddArc(0, Height - d, d, d, 90, 90);
                path.CloseFigure();
                Region = new Region(path);
            }
        }
    }
}
