using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Check box that is only an image: unchecked it shows the image of the mouse state
    /// (leave, hover, down), checked it shows Images.Mouse_Focused.
    /// </summary>
    [DefaultEvent("CheckedChanged")]
    public class tbImageCheckBox : CheckBox
    {
        /// <summary>The images of a tbImageCheckBox.</summary>
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public class StateImages
        {
            private readonly Control mOwner;
            private Image mLeave, mHover, mDown, mFocused;

            internal StateImages(Control owner)
            {
                mOwner = owner;
            }

            public Image Mouse_Leave
            {
                get { return mLeave; }
                set { mLeave = value; mOwner.Invalidate(); }
            }

            public Image Mouse_Hover
            {
                get { return mHover; }
                set { mHover = value; mOwner.Invalidate(); }
            }

            public Image Mouse_Down
            {
                get { return mDown; }
                set { mDown = value; mOwner.Invalidate(); }
            }

            /// <summary>Image while checked.</summary>
            public Image Mouse_Focused
            {
                get { return mFocused; }
                set { mFocused = value; mOwner.Invalidate(); }
            }
        }

        private readonly StateImages mImages;
        private tbSplitStructure mSplit;
        private MouseStates mState = MouseStates.MouseLeave;

        public tbImageCheckBox()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.SupportsTransparentBackColor, true);
            mImages = new StateImages(this);
            BackColor = Color.Transparent;
            Cursor = Cursors.Hand;
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public StateImages Images
        {
            get { return mImages; }
        }

        /// <summary>Nine-grid margins "left,top,right,bottom" of the images.</summary>
        public string tbSplit
        {
            get { return mSplit.GetString; }
            set { mSplit = new tbSplitStructure(value); Invalidate(); }
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            mState = MouseStates.MouseHover;
            Invalidate();
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            mState = MouseStates.MouseLeave;
            Invalidate();
            base.OnMouseLeave(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                mState = MouseStates.MouseDown;
                Invalidate();
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            mState = ClientRectangle.Contains(e.Location) ? MouseStates.MouseHover : MouseStates.MouseLeave;
            Invalidate();
            base.OnMouseUp(e);
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            Invalidate();
            base.OnCheckedChanged(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Image img;
            if (Checked)
                img = mImages.Mouse_Focused ?? mImages.Mouse_Down;
            else if (mState == MouseStates.MouseDown)
                img = mImages.Mouse_Down ?? mImages.Mouse_Hover;
            else if (mState == MouseStates.MouseHover)
                img = mImages.Mouse_Hover;
            else
                img = null;
            img = img ?? mImages.Mouse_Leave;
            if (img != null)
            {
                GuiHelper.DrawImage(e.Graphics, ClientRectangle, mSplit, img, Enabled);
            }
            else
            {
                CheckBoxRenderer.DrawCheckBox(e.Graphics, new Point(0, (Height - 13) / 2),
                    Checked ? System.Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal : System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal);
            }
        }
    }
}
