using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Context menu in the program's colours: its own background and border, and its own
    /// colours for the item under the mouse.
    /// </summary>
    public partial class tbContextMenuStrip : ContextMenuStrip
    {
        private Color mBackColor = Color.White;
        private Color mBorderColor = Color.FromArgb(182, 192, 201);
        private Color mSelectedItemBackColor = Color.FromArgb(31, 143, 223);
        private Color mSelectedItemForeColor = Color.White;
        private Color mSelectedItemBorderColor = Color.Empty;

        public tbContextMenuStrip()
        {
            Renderer = new MenuRenderer(this);
        }

        public tbContextMenuStrip(IContainer container) : this()
        {
            if (container != null)
                container.Add(this);
        }

        public Color tbBackColor
        {
            get { return mBackColor; }
            set { mBackColor = value; Invalidate(); }
        }

        public Color tbBorderColor
        {
            get { return mBorderColor; }
            set { mBorderColor = value; Invalidate(); }
        }

        public Color tbSelectedItemBackColor
        {
            get { return mSelectedItemBackColor; }
            set { mSelectedItemBackColor = value; Invalidate(); }
        }

        /// <summary>Another name of tbSelectedItemBackColor.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Color tbSelectedBackColor
        {
            get { return tbSelectedItemBackColor; }
            set { tbSelectedItemBackColor = value; }
        }

        public Color tbSelectedItemForeColor
        {
            get { return mSelectedItemForeColor; }
            set { mSelectedItemForeColor = value; Invalidate(); }
        }

        /// <summary>Another name of tbSelectedItemForeColor.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Color tbSelectedTextColor
        {
            get { return tbSelectedItemForeColor; }
            set { tbSelectedItemForeColor = value; }
        }

        /// <summary>Border of the item under the mouse; none when empty.</summary>
        public Color tbSelectedItemBorderColor
        {
            get { return mSelectedItemBorderColor; }
            set { mSelectedItemBorderColor = value; Invalidate(); }
        }

        private sealed class MenuRenderer : ToolStripProfessionalRenderer
        {
            private readonly tbContextMenuStrip mMenu;

            public MenuRenderer(tbContextMenuStrip menu)
            {
                mMenu = menu;
                RoundedEdges = false;
            }

            protected override void OnRenderToolStripBackground(ToolStripRenderEventArgs e)
            {
                e.Graphics.FillRectangle(GuiHelper.GetCacheBrush(mMenu.tbBackColor), e.AffectedBounds);
            }

            protected override void OnRenderImageMargin(ToolStripRenderEventArgs e)
            {
                e.Graphics.FillRectangle(GuiHelper.GetCacheBrush(mMenu.tbBackColor), e.AffectedBounds);
            }

            protected override void OnRenderToolStripBorder(ToolStripRenderEventArgs e)
            {
                Rectangle r = new Rectangle(Point.Empty, e.ToolStrip.Size);
                e.Graphics.DrawRectangle(GuiHelper.GetCachePen(mMenu.tbBorderColor), 0, 0, r.Width - 1, r.Height - 1);
            }

            protected override void OnRenderMenuItemBackground(ToolStripItemRenderEventArgs e)
            {
                if (!e.Item.Selected || !e.Item.Enabled)
                    return;
                Rectangle r = new Rectangle(2, 0, e.Item.Width - 4, e.Item.Height);
                e.Graphics.FillRectangle(GuiHelper.GetCacheBrush(mMenu.tbSelectedItemBackColor), r);
                if (!mMenu.tbSelectedItemBorderColor.IsEmpty)
                    e.Graphics.DrawRectangle(GuiHelper.GetCachePen(mMenu.tbSelectedItemBorderColor), r.X, r.Y, r.Width - 1, r.Height - 1);
            }

            protected override void OnRenderItemText(ToolStripItemTextRenderEventArgs e)
            {
                if (e.Item.Selected && e.Item.Enabled)
                    e.TextColor = mMenu.tbSelectedItemForeColor;
                base.OnRenderItemText(e);
            }

            protected override void OnRenderSeparator(ToolStripSeparatorRenderEventArgs e)
            {
                int y = e.Item.Height / 2;
                e.Graphics.DrawLine(GuiHelper.GetCachePen(mMenu.tbBorderColor), 28, y, e.Item.Width - 2, y);
            }
        }
    }
}
