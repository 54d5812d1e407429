using System;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// One row of a tbTreeView. A node is a radio button: Checked is "selected", and the tree keeps
    /// one node checked at a time. A group node (a category header) is not selected by a click;
    /// the click opens or closes it.
    /// </summary>
    public class tbTreeNode : RadioButton
    {
        /// <summary>When the discharge button shows: always, or only on the hovered/selected node.</summary>
        public enum DischargeStyle
        {
            ShowAll = 0,
            Self = 1,
        }

        private readonly tbTreeNodeCollection mChildNodes;
        private readonly bool mIsGroup;
        private bool mShowPlusMinus;
        private bool mExpanded = true;
        private bool mUserVisible = true;
        private bool mHover;
        private bool mDischargePressed;
        private Image mNodeIcon;
        private ImageState mNodeIconState;
        private bool mNodeIconTwoState = true;
        private Image mNodeStateImage;
        private string mNodeCountNumber = "";
        private int mNodeNumber;
        private bool mShowNodeNumber;
        private bool mShowDischarge;
        private bool mShowDischargeUseDelMode;
        private DischargeStyle mDischargeStyle = DischargeStyle.ShowAll;
        private Padding mDischargePadding = Padding.Empty;
        private bool mInSync;
        private bool mLoading;
        private int mProgressValue = -1;
        private bool mRenameEnable;
        private bool mMenuEnabled = true;
        private TextBox mEditBox;
        private ToolTip mToolTip;

        public event EventHandler<tbTreeNodeCancelEventArgs> TreeNodeTextValidating;
        public event EventHandler<tbTreeView_DischargeButtonClick_EventArgs> TreeNodeAfterEdited;

        public tbTreeNode() : this("", "", false, false)
        {
        }

        public tbTreeNode(string name, string text) : this(name, text, false, false)
        {
        }

        public tbTreeNode(string name, string text, bool isGroup) : this(name, text, isGroup, isGroup)
        {
        }

        public tbTreeNode(string name, string text, bool isGroup, bool showPlusMinus)
        {
            mChildNodes = new tbTreeNodeCollection(this);
            mIsGroup = isGroup;
            mShowPlusMinus = showPlusMinus;
            Name = name;
            Text = text;
            AutoCheck = false;
            AutoSize = false;
            Margin = Padding.Empty;
            Padding = Padding.Empty;
            Height = 28;
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            if (isGroup) Font = new Font(Font, FontStyle.Bold);
        }

        public tbTreeNode(string name, string text, Color foreColor, bool isGroup) : this(name, text, isGroup)
        {
            ForeColor = foreColor;
        }

        public tbTreeNode(string name, string text, Color foreColor, bool isGroup, bool showPlusMinus) : this(name, text, isGroup, showPlusMinus)
        {
            ForeColor = foreColor;
        }

#region Tree structure

        public tbTreeNodeCollection ChildNodes
        {
            get { return mChildNodes; }
        }

        public tbTreeNodeCollection Nodes
        {
            get { return mChildNodes; }
        }

        /// <summary>The tree that shows this node, or Nothing while it is not in one.</summary>
        public tbTreeView TreeView { get; internal set; }

        /// <summary>The node this one is a child of; Nothing for a top-level node.</summary>
        public tbTreeNode ParentNode { get; internal set; }

        internal tbTreeNodeCollection ParentCollection { get; set; }

        public new tbTreeNode Parent
        {
            get { return ParentNode; }
        }

        public bool IsGroup
        {
            get { return mIsGroup; }
        }

        public int Level
        {
            get
            {
                int level = 0;
                for (tbTreeNode p = ParentNode; p != null; p = p.ParentNode) level++;
                return level;
            }
        }

        public string FullPath
        {
            get
            {
                string sep = TreeView != null ? TreeView.PathSeparator : "\\";
                StringBuilder sb = new StringBuilder(Text);
                for (tbTreeNode p = ParentNode; p != null; p = p.ParentNode) sb.Insert(0, p.Text + sep);
                return sb.ToString();
            }
        }

        public void Remove()
        {
            if (ParentCollection != null) ParentCollection.Remove(this);
        }

        public bool IsExpanded
        {
            get { return mExpanded; }
        }

        public void Expand()
        {
            SetExpanded(true);
        }

        public void Collapse()
        {
            SetExpanded(false);
        }

        public void Toggle()
        {
            SetExpanded(!mExpanded);
        }

        /// <summary>False keeps the node open: Collapse and clicks leave it expanded.</summary>
        public bool CanCollapse { get; set; } = true;

        private void SetExpanded(bool value)
        {
            if (mExpanded == value) return;
            if (!value && !CanCollapse) return;
            mExpanded = value;
            Invalidate();
            if (TreeView != null) TreeView.RefreshNodes();
        }

        public void EnsureVisible()
        {
            for (tbTreeNode p = ParentNode; p != null; p = p.ParentNode) p.Expand();
            if (TreeView != null) TreeView.ScrollControlIntoView(this);
        }

        /// <summary>Hides the node (and what lies under it) apart from collapsing.</summary>
        public new bool Visible
        {
            get { return mUserVisible; }
            set
            {
                if (mUserVisible == value) return;
                mUserVisible = value;
                if (TreeView != null) TreeView.RefreshNodes();
                else base.Visible = value;
            }
        }

        internal void SetShown(bool shown)
        {
            if (base.Visible != shown) base.Visible = shown;
        }

        public bool UserDefineHeight { get; set; }

#endregion

#region Selection

        public bool IsSelected
        {
            get { return Checked; }
        }

        public bool Selected
        {
            get { return Checked; }
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            Invalidate();
            base.OnCheckedChanged(e);
            if (TreeView != null) TreeView.NodeCheckedChanged(this);
        }

#endregion

#region Look

        public Image NodeIcon
        {
            get { return mNodeIcon; }
            set { mNodeIcon = value; Invalidate(); }
        }

        public Image Icon
        {
            get { return mNodeIcon; }
            set { NodeIcon = value; }
        }

        public void SetImage(Image img)
        {
            NodeIcon = img;
        }

        public ImageState NodeIconState
        {
            get { return mNodeIconState; }
            set { mNodeIconState = value; Invalidate(); }
        }

        public ImageState ImageState
        {
            get { return mNodeIconState; }
            set { NodeIconState = value; }
        }

        /// <summary>With an icon strip of two or more frames, the selected node shows the second frame.</summary>
        public bool NodeIconTwoState
        {
            get { return mNodeIconTwoState; }
            set { mNodeIconTwoState = value; Invalidate(); }
        }

        /// <summary>A picture drawn at the right end of the row (e.g. a battery level).</summary>
        public Image NodeStateImage
        {
            get { return mNodeStateImage; }
            set { mNodeStateImage = value; Invalidate(); }
        }

        /// <summary>The count shown at the right; empty shows none.</summary>
        public string NodeCountNumber
        {
            get { return mNodeCountNumber; }
            set { mNodeCountNumber = value ?? ""; Invalidate(); }
        }

        public int NodeNumber
        {
            get { return mNodeNumber; }
            set { mNodeNumber = value; Invalidate(); }
        }

        public bool ShowNodeNumber
        {
            get { return mShowNodeNumber; }
            set { mShowNodeNumber = value; Invalidate(); }
        }

        public bool ShowCount
        {
            get { return mShowNodeNumber; }
            set { ShowNodeNumber = value; }
        }

        public bool ShowPlusMinus
        {
            get { return mShowPlusMinus; }
            set { mShowPlusMinus = value; Invalidate(); }
        }

        public bool ShowDischarge
        {
            get { return mShowDischarge; }
            set { mShowDischarge = value; Invalidate(); }
        }

        /// <summary>Draws the discharge button as a delete cross instead of an eject sign.</summary>
        public bool ShowDischargeUseDelMode
        {
            get { return mShowDischargeUseDelMode; }
            set { mShowDischargeUseDelMode = value; Invalidate(); }
        }

        public DischargeStyle NodeDischargeStyle
        {
            get { return mDischargeStyle; }
            set { mDischargeStyle = value; Invalidate(); }
        }

        public DischargeStyle NodeType
        {
            get { return mDischargeStyle; }
            set { NodeDischargeStyle = value; }
        }

        public Padding NodeDischargePadding
        {
            get { return mDischargePadding; }
            set { mDischargePadding = value; Invalidate(); }
        }

        /// <summary>Marks the node as being synchronised (a sync sign is drawn).</summary>
        public bool InSync
        {
            get { return mInSync; }
            set { mInSync = value; Invalidate(); }
        }

        public bool Loading
        {
            get { return mLoading; }
            set { mLoading = value; Invalidate(); }
        }

        /// <summary>0..100 draws a small progress bar; a negative value hides it.</summary>
        public int ProgressValue
        {
            get { return mProgressValue; }
            set { mProgressValue = Math.Min(100, value); Invalidate(); }
        }

        public bool RenameEnable
        {
            get { return mRenameEnable; }
            set { mRenameEnable = value; }
        }

        public bool AllowEditLabel
        {
            get { return mRenameEnable; }
            set { mRenameEnable = value; }
        }

        /// <summary>When false, a right click does not open the node's context menu.</summary>
        public bool MenuEnabled
        {
            get { return mMenuEnabled; }
            set { mMenuEnabled = value; }
        }

        public void ShowToolTip(string text, int x, int y, int duration)
        {
            if (mToolTip == null) mToolTip = new ToolTip();
            mToolTip.Show(text, this, x, y, duration);
        }

#endregion

#region Geometry

        private int IndentLeft
        {
            get
            {
                int level = Level;
                if (TreeView != null && !TreeView.tbShowRoot && level > 0) level--;
                int indent = TreeView != null ? TreeView.Indent : 13;
                return 4 + level * indent;
            }
        }

        private bool HasPlusMinus
        {
            get { return mShowPlusMinus && mChildNodes.Count > 0 && (TreeView == null || !TreeView.tbHideOpenCloseButton); }
        }

        internal Rectangle PlusMinusBounds
        {
            get { return HasPlusMinus ? new Rectangle(IndentLeft, (Height - 9) / 2, 9, 9) : Rectangle.Empty; }
        }

        internal bool DischargeShown
        {
            get { return mShowDischarge && (mDischargeStyle == DischargeStyle.ShowAll || mHover || Checked); }
        }

        internal Rectangle DischargeBounds
        {
            get
            {
                if (!DischargeShown) return Rectangle.Empty;
                int size = 14;
                return new Rectangle(Width - mDischargePadding.Right - size - 6, (Height - size) / 2, size, size);
            }
        }

        private Rectangle TextBounds
        {
            get
            {
                int left = IndentLeft + (HasPlusMinus ? 13 : 0) + (mNodeIcon != null ? 22 : 0);
                int right = Width - 4;
                if (DischargeShown) right = DischargeBounds.Left - 4;
                return new Rectangle(left, 0, Math.Max(0, right - left), Height);
            }
        }

#endregion

#region Painting

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            Rectangle row = ClientRectangle;
            Color back = TreeView != null ? TreeView.BackColor : BackColor;
            if (back.A == 0) back = SystemColors.Window;
            using (Brush b = new SolidBrush(back)) g.FillRectangle(b, row);
            if (Checked)
            {
                // The tree's selection picture goes over a plain highlight (a blank picture leaves the highlight).
                using (Brush b = new SolidBrush(Color.FromArgb(204, 222, 242))) g.FillRectangle(b, row);
                Image selImage = TreeView != null ? TreeView.tbImage : null;
                if (selImage != null) g.DrawImage(selImage, row);
            }
            else if (mHover && !mIsGroup)
            {
                using (Brush b = new SolidBrush(Color.FromArgb(232, 240, 249))) g.FillRectangle(b, row);
            }

            Rectangle pm = PlusMinusBounds;
            if (!pm.IsEmpty)
            {
                g.DrawRectangle(Pens.Gray, pm);
                g.DrawLine(Pens.Black, pm.Left + 2, pm.Top + 4, pm.Right - 2, pm.Top + 4);
                if (!mExpanded) g.DrawLine(Pens.Black, pm.Left + 4, pm.Top + 2, pm.Left + 4, pm.Bottom - 2);
            }

            if (mNodeIcon != null)
            {
                int left = IndentLeft + (HasPlusMinus ? 13 : 0);
                DrawIcon(g, new Rectangle(left, (Height - 16) / 2, 16, 16));
            }

            int right = Width - 4;
            Rectangle dis = DischargeBounds;
            if (!dis.IsEmpty)
            {
                DrawDischarge(g, dis);
                right = dis.Left - 4;
            }
            if (mNodeStateImage != null)
            {
                int w = Math.Min(mNodeStateImage.Width, 32), h = Math.Min(mNodeStateImage.Height, Height);
                right -= w;
                g.DrawImage(mNodeStateImage, new Rectangle(right, (Height - h) / 2, w, h));
                right -= 4;
            }
            if (mProgressValue >= 0)
            {
                Rectangle bar = new Rectangle(right - 40, (Height - 6) / 2, 40, 6);
                g.DrawRectangle(Pens.Gray, bar);
                g.FillRectangle(Brushes.SteelBlue, bar.Left + 1, bar.Top + 1, (bar.Width - 1) * mProgressValue / 100, bar.Height - 1);
                right = bar.Left - 4;
            }
            else if (mInSync || mLoading)
            {
                Rectangle r = new Rectangle(right - 12, (Height - 12) / 2, 12, 12);
                g.DrawArc(Pens.SteelBlue, r, 30, 300);
                right = r.Left - 4;
            }

            string count = CountText;
            Rectangle text = TextBounds;
            if (count.Length > 0)
            {
                Size cs = TextRenderer.MeasureText(g, count, Font);
                Rectangle cr = new Rectangle(right - cs.Width, 0, cs.Width, Height);
                TextRenderer.DrawText(g, count, Font, cr, Color.Gray, TextFormatFlags.VerticalCenter | TextFormatFlags.Right);
                right = cr.Left;
            }
            text.Width = Math.Max(0, Math.Min(text.Width, right - text.Left));
            TextRenderer.DrawText(g, Text, Font, text, Enabled ? ForeColor : SystemColors.GrayText,
                TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
        }

        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
        }

        internal string CountText
        {
            get
            {
                if (mNodeCountNumber.Length > 0) return mNodeCountNumber;
                if (mShowNodeNumber || mNodeNumber > 0) return mNodeNumber.ToString();
                return "";
            }
        }

        private void DrawIcon(Graphics g, Rectangle rect)
        {
            Image img = mNodeIcon;
            int frames = img.Height > 0 ? img.Width / img.Height : 1;
            if (frames < 2)
            {
                g.DrawImage(img, rect);
                return;
            }
            int fw = img.Width / frames;
            int frame = Checked && mNodeIconTwoState ? 1 : 0;
            g.DrawImage(img, rect, new Rectangle(frame * fw, 0, fw, img.Height), GraphicsUnit.Pixel);
        }

        private void DrawDischarge(Graphics g, Rectangle r)
        {
            Color c = mDischargePressed ? Color.Black : Color.DimGray;
            using (Pen p = new Pen(c, 2))
            {
                if (mShowDischargeUseDelMode)
                {
                    g.DrawLine(p, r.Left + 3, r.Top + 3, r.Right - 3, r.Bottom - 3);
                    g.DrawLine(p, r.Right - 3, r.Top + 3, r.Left + 3, r.Bottom - 3);
                }
                else
                {
                    using (Brush b = new SolidBrush(c))
                    {
                        g.FillPolygon(b, new[] { new Point(r.Left + r.Width / 2, r.Top + 2), new Point(r.Right - 2, r.Top + 8), new Point(r.Left + 2, r.Top + 8) });
                        g.FillRectangle(b, r.Left + 2, r.Top + 10, r.Width - 4, 2);
                    }
                }
            }
        }

#endregion

#region Mouse and keys

        protected override void OnMouseEnter(EventArgs e)
        {
            mHover = true;
            Invalidate();
            if (TreeView != null && TreeView.tbToolTipEnable && TextRenderer.MeasureText(Text, Font).Width > TextBounds.Width)
                ShowToolTip(Text, TextBounds.Left, Height, 3000);
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            mHover = false;
            mDischargePressed = false;
            if (mToolTip != null) mToolTip.Hide(this);
            Invalidate();
            base.OnMouseLeave(e);
        }

        protected override void OnMouseDown(MouseEventArgs mevent)
        {
            if (mevent.Button == MouseButtons.Left && DischargeBounds.Contains(mevent.Location))
            {
                mDischargePressed = true;
                Invalidate();
            }
            base.OnMouseDown(mevent);
        }

        protected override void OnMouseUp(MouseEventArgs mevent)
        {
            bool pressed = mDischargePressed;
            mDischargePressed = false;
            if (mevent.Button == MouseButtons.Left)
            {
                if (pressed)
                {
                    if (DischargeBounds.Contains(mevent.Location) && TreeView != null) TreeView.OnDischargeButtonClick(this);
                }
                else
                {
                    ClickAt(mevent.Location);
                }
            }
            base.OnMouseUp(mevent);
        }

        /// <summary>A click on the plus/minus sign or on a group opens/closes it; anywhere else on a node selects it.</summary>
        internal void ClickAt(Point p)
        {
            if (PlusMinusBounds.Contains(p) || mIsGroup)
            {
                if (mChildNodes.Count > 0) Toggle();
                return;
            }
            if (!Checked) Checked = true;
        }

        /// <summary>
        /// A node is selected by ClickAt alone: RadioButton's click, which under Mono turns over a
        /// button whose AutoCheck is off (Windows leaves it as it is), is not passed on.
        /// </summary>
        protected override void OnClick(EventArgs e)
        {
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            if (!mIsGroup && mChildNodes.Count > 0 && !PlusMinusBounds.Contains(e.Location)) Toggle();
            base.OnMouseDoubleClick(e);
        }

        protected override void OnKeyDown(KeyEventArgs kevent)
        {
            if (kevent.KeyCode == Keys.F2 && mRenameEnable) StartEdit();
            base.OnKeyDown(kevent);
        }

        protected override void OnMouseMove(MouseEventArgs mevent)
        {
            if (mShowDischarge) Cursor = DischargeBounds.Contains(mevent.Location) ? Cursors.Hand : Cursors.Default;
            base.OnMouseMove(mevent);
        }

        protected override void WndProc(ref Message m)
        {
            // WM_CONTEXTMENU: the node's menu opens only while MenuEnabled.
            if (m.Msg == 0x7B && !mMenuEnabled) return;
            base.WndProc(ref m);
        }

#endregion

#region Editing the label

        public void BeginEdit()
        {
            StartEdit();
        }

        /// <summary>Shows a text box over the label; Enter or leaving it takes the text, Esc drops it.</summary>
        public void StartEdit()
        {
            if (mEditBox != null) return;
            Rectangle r = TextBounds;
            mEditBox = new TextBox();
            mEditBox.Text = Text;
            mEditBox.Bounds = new Rectangle(r.Left, (Height - mEditBox.Height) / 2, Math.Max(40, r.Width), mEditBox.Height);
            mEditBox.KeyDown += EditBox_KeyDown;
            mEditBox.LostFocus += EditBox_LostFocus;
            Controls.Add(mEditBox);
            mEditBox.Focus();
            mEditBox.SelectAll();
        }

        private void EditBox_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter)
            {
                e.SuppressKeyPress = true;
                EndEdit(false);
            }
            else if (e.KeyCode == Keys.Escape)
            {
                e.SuppressKeyPress = true;
                EndEdit(true);
            }
        }

        private void EditBox_LostFocus(object sender, EventArgs e)
        {
            EndEdit(false);
        }

        /// <summary>Ends the edit. Unless cancelled, TreeNodeTextValidating may refuse the text;
        /// a taken text raises TreeNodeAfterEdited.</summary>
        public void EndEdit(bool cancel)
        {
            TextBox box = mEditBox;
            if (box == null) return;
            mEditBox = null;
            string newText = box.Text;
            box.KeyDown -= EditBox_KeyDown;
            box.LostFocus -= EditBox_LostFocus;
            Controls.Remove(box);
            box.Dispose();
            if (cancel) return;
            CommitText(newText);
        }

        internal bool CommitText(string newText)
        {
            tbTreeNodeCancelEventArgs e = new tbTreeNodeCancelEventArgs(this, newText);
            if (TreeNodeTextValidating != null) TreeNodeTextValidating(this, e);
            if (e.Cancel) return false;
            Text = newText;
            if (TreeNodeAfterEdited != null) TreeNodeAfterEdited(this, new tbTreeView_DischargeButtonClick_EventArgs(this));
            return true;
        }

#endregion

        protected override void OnTextChanged(EventArgs e)
        {
            Invalidate();
            base.OnTextChanged(e);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && mToolTip != null) mToolTip.Dispose();
            base.Dispose(disposing);
        }
    }
}
