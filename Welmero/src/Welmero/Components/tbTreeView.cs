using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// The tree of the program's left side. Every node (a tbTreeNode) is a control of this panel,
    /// laid out top-down in tree order; nodes under a collapsed node are hidden. One node at a time
    /// is checked (selected); each change of a node's Checked state raises SelectedIndexChanged
    /// with that node as sender.
    /// </summary>
    public partial class tbTreeView : FlowLayoutPanel
    {
        private readonly tbTreeNodeCollection mNodes;
        private tbTreeNode mSelectedNode;
        private int mUpdateCount;
        private int mIndent = 13;
        private int mItemHeight = 28;
        private string mPathSeparator = "\\";
        private bool mShowRoot = true;
        private bool mHideOpenCloseButton;
        private Image mImage;
        private Image mBackgroundImage;
        private string mSplit = "";

        public event EventHandler<tbTreeView_SelectedIndexChanged_EventArgs> SelectedIndexChanged;
        public event EventHandler<tbTreeView_DischargeButtonClick_EventArgs> DischargeButtonClick;

        public tbTreeView()
        {
            mNodes = new tbTreeNodeCollection(this);
            FlowDirection = FlowDirection.TopDown;
            WrapContents = false;
            AutoScroll = true;
            DoubleBuffered = true;
            tbToolTipEnable = true;
        }

        public tbTreeNodeCollection Nodes
        {
            get { return mNodes; }
        }

        public tbTreeNode SelectedNode
        {
            get { return mSelectedNode; }
            set
            {
                if (value == null)
                {
                    if (mSelectedNode != null) mSelectedNode.Checked = false;
                    return;
                }
                if (value.TreeView != this) return;
                if (!value.Checked) value.Checked = true;
            }
        }

        public ImageList ImageList { get; set; }

        public int Indent
        {
            get { return mIndent; }
            set { mIndent = value; RefreshNodes(); }
        }

        public int ItemHeight
        {
            get { return mItemHeight; }
            set { mItemHeight = value; RefreshNodes(); }
        }

        public string PathSeparator
        {
            get { return mPathSeparator; }
            set { mPathSeparator = value; }
        }

        /// <summary>Background of the selected node.</summary>
        public Image tbImage
        {
            get { return mImage; }
            set { mImage = value; Invalidate(true); }
        }

        /// <summary>Background of the tree, drawn in nine parts by tbSplit ("left,top,right,bottom").</summary>
        public Image tbBackgroundImage
        {
            get { return mBackgroundImage; }
            set { mBackgroundImage = value; Invalidate(); }
        }

        public string tbSplit
        {
            get { return mSplit; }
            set { mSplit = value ?? ""; Invalidate(); }
        }

        public bool tbToolTipEnable { get; set; }

        /// <summary>False hides the top-level nodes; their children then stand at the left.</summary>
        public bool tbShowRoot
        {
            get { return mShowRoot; }
            set { mShowRoot = value; RefreshNodes(); }
        }

        public bool tbHideOpenCloseButton
        {
            get { return mHideOpenCloseButton; }
            set { mHideOpenCloseButton = value; Invalidate(true); }
        }

        public bool tbAutoScroll
        {
            get { return AutoScroll; }
            set { AutoScroll = value; }
        }

        public void BeginUpdate()
        {
            mUpdateCount++;
            SuspendLayout();
        }

        public void EndUpdate()
        {
            if (mUpdateCount > 0) mUpdateCount--;
            if (mUpdateCount == 0) RefreshNodes();
            ResumeLayout();
        }

#region Nodes as controls

        internal void AttachNode(tbTreeNode node)
        {
            SuspendLayout();
            AttachTree(node);
            ResumeLayout(false);
            RefreshNodes();
            if (node.Checked && mSelectedNode != node) NodeCheckedChanged(node);
        }

        private void AttachTree(tbTreeNode node)
        {
            node.TreeView = this;
            if (!Controls.Contains(node)) Controls.Add(node);
            foreach (tbTreeNode child in node.ChildNodes) AttachTree(child);
        }

        internal void DetachNode(tbTreeNode node)
        {
            SuspendLayout();
            DetachTree(node);
            ResumeLayout(false);
            RefreshNodes();
        }

        private void DetachTree(tbTreeNode node)
        {
            foreach (tbTreeNode child in node.ChildNodes) DetachTree(child);
            node.TreeView = null;
            if (node == mSelectedNode)
            {
                mSelectedNode = null;
                node.Checked = false;
            }
            Controls.Remove(node);
        }

        /// <summary>Puts the node controls in tree order, shows those whose parents are open and sizes them.</summary>
        public void RefreshNodes()
        {
            if (mUpdateCount > 0 || mNodes == null) return;
            SuspendLayout();
            int index = 0;
            foreach (tbTreeNode node in mNodes) Place(node, true, ref index);
            ResumeLayout(true);
        }

        private void Place(tbTreeNode node, bool parentsOpen, ref int index)
        {
            if (Controls.Contains(node)) Controls.SetChildIndex(node, index++);
            bool rootHidden = !mShowRoot && node.ParentNode == null;
            node.SetShown(parentsOpen && node.Visible && !rootHidden);
            node.Width = RowWidth;
            if (!node.UserDefineHeight) node.Height = mItemHeight;
            bool open = parentsOpen && node.Visible && (node.IsExpanded || rootHidden);
            foreach (tbTreeNode child in node.ChildNodes) Place(child, open, ref index);
        }

        private int RowWidth
        {
            get { return Math.Max(0, ClientSize.Width - Padding.Horizontal); }
        }

        protected override void OnClientSizeChanged(EventArgs e)
        {
            base.OnClientSizeChanged(e);
            int w = RowWidth;
            foreach (Control c in Controls)
                if (c is tbTreeNode && c.Width != w) c.Width = w;
        }

#endregion

#region Events

        internal void NodeCheckedChanged(tbTreeNode node)
        {
            if (!node.Checked)
            {
                if (mSelectedNode == node) mSelectedNode = null;
                RaiseSelectedIndexChanged(node);
                return;
            }
            if (mSelectedNode == node) return;
            tbTreeNode previous = mSelectedNode;
            mSelectedNode = node;
            // The old node is unchecked (and reported) before the new one is reported.
            if (previous != null && previous.Checked) previous.Checked = false;
            tbTreeView_SelectedIndexChanged_EventArgs e = RaiseSelectedIndexChanged(node);
            // A handler that only acted on the click (NeedSelectNode) gives the selection back.
            if (e.NeedSelectNode && previous != null && previous.TreeView == this) previous.Checked = true;
        }

        private tbTreeView_SelectedIndexChanged_EventArgs RaiseSelectedIndexChanged(tbTreeNode node)
        {
            tbTreeView_SelectedIndexChanged_EventArgs e = new tbTreeView_SelectedIndexChanged_EventArgs(node);
            if (SelectedIndexChanged != null) SelectedIndexChanged(node, e);
            return e;
        }

        internal void OnDischargeButtonClick(tbTreeNode node)
        {
            if (DischargeButtonClick != null) DischargeButtonClick(this, new tbTreeView_DischargeButtonClick_EventArgs(node));
        }

#endregion

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            base.OnPaintBackground(e);
            if (mBackgroundImage != null) DrawNineSlice(e.Graphics, mBackgroundImage, ClientRectangle, mSplit);
        }

        /// <summary>Draws img into dest keeping the borders given by split ("l,t,r,b") unstretched.</summary>
        internal static void DrawNineSlice(Graphics g, Image img, Rectangle dest, string split)
        {
            int[] s = new int[4];
            string[] parts = (split ?? "").Split(',');
            if (parts.Length == 4)
                for (int i = 0; i < 4; i++) int.TryParse(parts[i].Trim(), out s[i]);
            int l = s[0], t = s[1], r = s[2], b = s[3];
            if (l + r >= img.Width || t + b >= img.Height || l + r >= dest.Width || t + b >= dest.Height || (l | t | r | b) == 0)
            {
                g.DrawImage(img, dest);
                return;
            }
            int[] sx = { 0, l, img.Width - r, img.Width };
            int[] sy = { 0, t, img.Height - b, img.Height };
            int[] dx = { dest.Left, dest.Left + l, dest.Right - r, dest.Right };
            int[] dy = { dest.Top, dest.Top + t, dest.Bottom - b, dest.Bottom };
            for (int i = 0; i < 3; i++)
                for (int j = 0; j < 3; j++)
                {
                    Rectangle src = Rectangle.FromLTRB(sx[i], sy[j], sx[i + 1], sy[j + 1]);
                    Rectangle dst = Rectangle.FromLTRB(dx[i], dy[j], dx[i + 1], dy[j + 1]);
                    if (src.Width > 0 && src.Height > 0 && dst.Width > 0 && dst.Height > 0)
                        g.DrawImage(img, dst, src, GraphicsUnit.Pixel);
                }
        }
    }
}
