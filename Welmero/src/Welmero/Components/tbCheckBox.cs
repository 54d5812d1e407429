using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Check box drawn with its own images (see tbCheckLook): a background and an icon for
    /// checked and unchecked, each for normal, hover and pressed.
    /// </summary>
    public class tbCheckBox : CheckBox
    {
        private readonly tbCheckLook mLook = new tbCheckLook();

        public tbCheckBox()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.SupportsTransparentBackColor, true);
        }

        /// <summary>Background holding the unchecked states, then the checked ones, side by side.</summary>
        public Image tbImageBackground
        {
            get { return mLook.Background; }
            set { mLook.Background = value; Invalidate(); }
        }

        /// <summary>How many states tbImageBackground holds.</summary>
        public ImageState tbImageBackgroundState
        {
            get { return mLook.BackgroundState; }
            set { mLook.BackgroundState = value; Invalidate(); }
        }

        public Image tbImageCheckedMouseLeave
        {
            get { return mLook.CheckedLeave; }
            set { mLook.CheckedLeave = value; Invalidate(); }
        }

        public Image tbImageCheckedMouseHover
        {
            get { return mLook.CheckedHover; }
            set { mLook.CheckedHover = value; Invalidate(); }
        }

        public Image tbImageCheckedMouseDown
        {
            get { return mLook.CheckedDown; }
            set { mLook.CheckedDown = value; Invalidate(); }
        }

        public Image tbImageUnCheckedMouseLeave
        {
            get { return mLook.UnCheckedLeave; }
            set { mLook.UnCheckedLeave = value; Invalidate(); }
        }

        public Image tbImageUnCheckedMouseHover
        {
            get { return mLook.UnCheckedHover; }
            set { mLook.UnCheckedHover = value; Invalidate(); }
        }

        public Image tbImageUnCheckedMouseDown
        {
            get { return mLook.UnCheckedDown; }
            set { mLook.UnCheckedDown = value; Invalidate(); }
        }

        /// <summary>Icon while checked, holding tbIconCheckedState states side by side.</summary>
        public Image tbIconChecked
        {
            get { return mLook.IconChecked; }
            set { mLook.IconChecked = value; ApplyAutoSize(); Invalidate(); }
        }

        public ImageState tbIconCheckedState
        {
            get { return mLook.IconCheckedState; }
            set { mLook.IconCheckedState = value; Invalidate(); }
        }

        /// <summary>Icon while unchecked, holding tbIconUnCheckedState states side by side.</summary>
        public Image tbIconUnChecked
        {
            get { return mLook.IconUnChecked; }
            set { mLook.IconUnChecked = value; ApplyAutoSize(); Invalidate(); }
        }

        public ImageState tbIconUnCheckedState
        {
            get { return mLook.IconUnCheckedState; }
            set { mLook.IconUnCheckedState = value; Invalidate(); }
        }

        public Image tbIconCheckedMouseLeave
        {
            get { return mLook.IconCheckedLeave; }
            set { mLook.IconCheckedLeave = value; ApplyAutoSize(); Invalidate(); }
        }

        public Image tbIconCheckedMouseHover
        {
            get { return mLook.IconCheckedHover; }
            set { mLook.IconCheckedHover = value; Invalidate(); }
        }

        public Image tbIconCheckedMouseDown
        {
            get { return mLook.IconCheckedDown; }
            set { mLook.IconCheckedDown = value; Invalidate(); }
        }

        public Image tbIconUnCheckedMouseLeave
        {
            get { return mLook.IconUnCheckedLeave; }
            set { mLook.IconUnCheckedLeave = value; ApplyAutoSize(); Invalidate(); }
        }

        public Image tbIconUnCheckedMouseHover
        {
            get { return mLook.IconUnCheckedHover; }
            set { mLook.IconUnCheckedHover = value; Invalidate(); }
        }

        public Image tbIconUnCheckedMouseDown
        {
            get { return mLook.IconUnCheckedDown; }
            set { mLook.IconUnCheckedDown = value; Invalidate(); }
        }

        public ContentAlignment tbIconImageAlign
        {
            get { return mLook.IconAlign; }
            set { mLook.IconAlign = value; Invalidate(); }
        }

        /// <summary>Gap between the icon and the text.</summary>
        public int tbIconPlaceText
        {
            get { return mLook.IconPlaceText; }
            set { mLook.IconPlaceText = value; ApplyAutoSize(); Invalidate(); }
        }

        /// <summary>Whether the text is laid out beside the icon rather than over it.</summary>
        public bool tbIconHoldPlace
        {
            get { return mLook.IconHoldPlace; }
            set { mLook.IconHoldPlace = value; Invalidate(); }
        }

        /// <summary>Lifts the icon a pixel while the mouse is over the control.</summary>
        public bool tbAdriftIconWhenHover
        {
            get { return mLook.AdriftIconWhenHover; }
            set { mLook.AdriftIconWhenHover = value; Invalidate(); }
        }

        /// <summary>Nine-grid margins "left,top,right,bottom" of the background images.</summary>
        public string tbSplit
        {
            get { return mLook.Split.GetString; }
            set { mLook.Split = new tbSplitStructure(value); Invalidate(); }
        }

        public bool tbShadow
        {
            get { return mLook.Shadow; }
            set { mLook.Shadow = value; Invalidate(); }
        }

        public Color tbShadowColor
        {
            get { return mLook.ShadowColor; }
            set { mLook.ShadowColor = value; Invalidate(); }
        }

        public Point tbShadowOffset
        {
            get { return mLook.ShadowOffset; }
            set { mLook.ShadowOffset = value; Invalidate(); }
        }

        /// <summary>Text colour while checked; ForeColor when none is set.</summary>
        public Color ForeColor_Checked
        {
            get { return mLook.ForeColorChecked; }
            set { mLook.ForeColorChecked = value; Invalidate(); }
        }

        /// <summary>A read-only control keeps its state when clicked.</summary>
        public bool tbReadOnly
        {
            get { return mLook.ReadOnly; }
            set { mLook.ReadOnly = value; Invalidate(); }
        }

        /// <summary>Sizes the control to its icon, text and padding.</summary>
        public bool tbAutoSize
        {
            get { return mLook.AutoSize; }
            set { mLook.AutoSize = value; ApplyAutoSize(); Invalidate(); }
        }

        /// <summary>Sizes only the control's width to its icon, text and padding.</summary>
        public bool tbAutoSizeEx
        {
            get { return mLook.AutoSizeEx; }
            set { mLook.AutoSizeEx = value; ApplyAutoSize(); Invalidate(); }
        }

        /// <summary>Tip shown when the mouse rests on the control.</summary>
        public string tbToolTip
        {
            get { return mLook.ToolTip; }
            set { mLook.SetToolTip(this, value); }
        }

        /// <summary>The control's text (the same as Text).</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string tbText
        {
            get { return Text; }
            set { Text = value; }
        }

        private void ApplyAutoSize()
        {
            mLook.ApplyAutoSize(this, Checked);
        }

        protected override void OnClick(EventArgs e)
        {
            if (mLook.ReadOnly)
                return;
            base.OnClick(e);
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            mLook.Mouse = tbCheckLook.MouseState.Hover;
            Invalidate();
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            mLook.Mouse = tbCheckLook.MouseState.Normal;
            Invalidate();
            base.OnMouseLeave(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                mLook.Mouse = tbCheckLook.MouseState.Down;
                Invalidate();
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                mLook.Mouse = ClientRectangle.Contains(e.Location) ? tbCheckLook.MouseState.Hover : tbCheckLook.MouseState.Normal;
                Invalidate();
            }
            base.OnMouseUp(e);
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            Invalidate();
            base.OnCheckedChanged(e);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            ApplyAutoSize();
            base.OnTextChanged(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            mLook.Paint(e.Graphics, this, Checked, false);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && mLook.ToolTipWindow != null)
            {
                mLook.ToolTipWindow.Dispose();
                mLook.ToolTipWindow = null;
            }
            base.Dispose(disposing);
        }
    }
}
