using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Text box for a path (or a text to find), with an optional mark at its right end that
    /// raises AddToMyFavorite when clicked (ShowAddToMyFavorite; its picture is
    /// tbAddToMyFavoriteBg, one state of it drawn per tbAddToMyFavoriteBgImageState).
    /// </summary>
    [DefaultEvent("AddToMyFavorite")]
    public class tbTextBoxPath : tbTextBox
    {
        private const int MarkWidth = 18;

        private bool mShowAddToMyFavorite;
        private Image mAddToMyFavoriteBg;
        private ImageState mAddToMyFavoriteBgImageState = ImageState.OneState;

        public event EventHandler AddToMyFavorite;

        /// <summary>The box's text (the same as Text).</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string tbText
        {
            get { return Text; }
            set { Text = value; }
        }

        /// <summary>Shows the mark at the right end.</summary>
        [DefaultValue(false)]
        public bool ShowAddToMyFavorite
        {
            get { return mShowAddToMyFavorite; }
            set { mShowAddToMyFavorite = value; LayoutInput(); Invalidate(); }
        }

        /// <summary>Picture of the mark; its states lie side by side.</summary>
        [DefaultValue(null)]
        public Image tbAddToMyFavoriteBg
        {
            get { return mAddToMyFavoriteBg; }
            set { mAddToMyFavoriteBg = value; Invalidate(); }
        }

        /// <summary>How many states the mark's picture holds.</summary>
        [DefaultValue(ImageState.OneState)]
        public ImageState tbAddToMyFavoriteBgImageState
        {
            get { return mAddToMyFavoriteBgImageState; }
            set { mAddToMyFavoriteBgImageState = value; Invalidate(); }
        }

        /// <summary>
        /// The box's colour; the edit box inside cannot be see-through, so a transparent colour
        /// gives the window colour.
        /// </summary>
        public override Color BackColor
        {
            get { return base.BackColor; }
            set { base.BackColor = value.A < 255 ? SystemColors.Window : value; }
        }

        private Rectangle MarkArea
        {
            get { return new Rectangle(ClientSize.Width - MarkWidth - 1, 1, MarkWidth, Math.Max(0, ClientSize.Height - 2)); }
        }

        protected override Rectangle GetInputArea()
        {
            Rectangle area = base.GetInputArea();
            if (!mShowAddToMyFavorite)
                return area;
            return Rectangle.FromLTRB(area.Left, area.Top, Math.Max(area.Left, area.Right - MarkWidth), area.Bottom);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (!mShowAddToMyFavorite || mAddToMyFavoriteBg == null)
                return;
            int states = Math.Max(1, (int)mAddToMyFavoriteBgImageState);
            int w = mAddToMyFavoriteBg.Width / states;
            int state = states > 1 && MouseOver ? 1 : 0;
            Rectangle mark = MarkArea;
            Rectangle dest = new Rectangle(mark.Left + (mark.Width - w) / 2, mark.Top + (mark.Height - mAddToMyFavoriteBg.Height) / 2, w, mAddToMyFavoriteBg.Height);
            e.Graphics.DrawImage(mAddToMyFavoriteBg, dest, new Rectangle(w * state, 0, w, mAddToMyFavoriteBg.Height), GraphicsUnit.Pixel);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            Cursor = mShowAddToMyFavorite && MarkArea.Contains(e.Location) ? Cursors.Hand : Cursors.Default;
            Invalidate(MarkArea);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button == MouseButtons.Left && mShowAddToMyFavorite && MarkArea.Contains(e.Location))
            {
                EventHandler handler = AddToMyFavorite;
                if (handler != null)
                    handler(this, EventArgs.Empty);
            }
        }
    }
}
