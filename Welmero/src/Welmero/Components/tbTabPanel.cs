using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>One page of a tbTabPanel: its name (key), title and the control it shows.</summary>
    public partial class tbTabPanelPage
    {
        private readonly string mName;
        private string mText;
        private readonly Control mControl;
        private bool mCanClose;
        private int mProgressValue = -1;
        private Image mImage;
        internal tbTabPanel Owner;

        public tbTabPanelPage(string name, string text, Control control) : this(name, text, control, true, null)
        {
        }

        public tbTabPanelPage(string name, string text, Control control, bool canClose) : this(name, text, control, canClose, null)
        {
        }

        public tbTabPanelPage(string name, string text, Control control, bool canClose, Image image)
        {
            mName = name ?? "";
            mText = text ?? "";
            mControl = control ?? new Panel();
            mCanClose = canClose;
            mImage = image;
            if (string.IsNullOrEmpty(mControl.Name))
                mControl.Name = mName;
        }

        public string Name
        {
            get { return mName; }
        }

        public string Text
        {
            get { return mText; }
            set { mText = value ?? ""; Refresh(); }
        }

        /// <summary>The control the page shows.</summary>
        public object Tag
        {
            get { return mControl; }
        }

        internal Control Control
        {
            get { return mControl; }
        }

        /// <summary>Whether the page's tab carries a close mark.</summary>
        public bool CanClose
        {
            get { return mCanClose; }
            set { mCanClose = value; Refresh(); }
        }

        /// <summary>Loading progress 0..100 shown on the tab; -1 shows none.</summary>
        public int ProgressValue
        {
            get { return mProgressValue; }
            set { mProgressValue = value; Refresh(); }
        }

        public Image Image
        {
            get { return mImage; }
            set { mImage = value; Refresh(); }
        }

        private void Refresh()
        {
            if (Owner != null)
                Owner.Invalidate();
        }
    }

    /// <summary>The pages of a tbTabPanel, by position or by name.</summary>
    public partial class tbTabPanelPageCollection : IEnumerable<tbTabPanelPage>
    {
        private readonly List<tbTabPanelPage> mPages = new List<tbTabPanelPage>();
        private readonly tbTabPanel mOwner;

        internal tbTabPanelPageCollection(tbTabPanel owner)
        {
            mOwner = owner;
        }

        public int Count
        {
            get { return mPages.Count; }
        }

        public tbTabPanelPage this[int index]
        {
            get { return mPages[index]; }
        }

        /// <summary>The page of that name, or null.</summary>
        public tbTabPanelPage this[string name]
        {
            get { return mPages.Find(p => p.Name == name); }
        }

        public int IndexOf(tbTabPanelPage page)
        {
            return mPages.IndexOf(page);
        }

        /// <summary>Adds the page at the end; it shows when no page is shown yet.</summary>
        public void Add(tbTabPanelPage page)
        {
            Insert(page, mPages.Count, false);
        }

        /// <summary>Adds the page at the end; select says whether it is shown at once.</summary>
        public void Add(tbTabPanelPage page, bool select)
        {
            Insert(page, mPages.Count, select);
        }

        /// <summary>Adds the page at the given position and shows it.</summary>
        public void Add(tbTabPanelPage page, int index)
        {
            Insert(page, index, true);
        }

        /// <summary>Adds an empty page of that name and title.</summary>
        public tbTabPanelPage Add(string name, string text)
        {
            tbTabPanelPage page = new tbTabPanelPage(name, text, new Panel());
            Insert(page, mPages.Count, false);
            return page;
        }

        public void Insert(tbTabPanelPage page, int index)
        {
            Insert(page, index, true);
        }

        private void Insert(tbTabPanelPage page, int index, bool select)
        {
            if (page == null)
                return;
            tbTabPanelPage same = this[page.Name];
            if (same != null && same != page)
                Remove(same);
            if (!mPages.Contains(page))
            {
                index = Math.Max(0, Math.Min(index, mPages.Count));
                mPages.Insert(index, page);
                page.Owner = mOwner;
                mOwner.AttachPage(page);
            }
            if (select || mOwner.SelectedPage == null)
                mOwner.SelectedPage = page;
            mOwner.Invalidate();
        }

        public void Remove(tbTabPanelPage page)
        {
            int index = mPages.IndexOf(page);
            if (index < 0)
                return;
            mPages.RemoveAt(index);
            page.Owner = null;
            mOwner.DetachPage(page, index);
        }

        public IEnumerator<tbTabPanelPage> GetEnumerator()
        {
            return mPages.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return mPages.GetEnumerator();
        }
    }

    /// <summary>The bar under the tabs of a tbTabPanel: back, forward, refresh (or stop) and home.</summary>
    public class tbTabPanelBar : Control
    {
        public enum BarRefreshButtonStatus
        {
            Refresh = 0,
            Enable = Refresh,
            stopped = 1,
        }

        internal enum BarButton { None = -1, Previous, Next, Refresh, Home }

        private const int ButtonWidth = 28;

        internal bool PreviousEnabled = true, NextEnabled = true, RefreshEnabled = true, HomeEnabled = true;
        internal BarRefreshButtonStatus RefreshStatus = BarRefreshButtonStatus.Refresh;
        internal bool ShowWebButtons = true;
        internal string Title = "";
        internal Point TextOffset = Point.Empty;
        internal Image BarBackgroundImage;
        internal bool ShadowVisible;
        internal Color ShadowColor = Color.Black;
        internal Point ShadowOffset = new Point(0, -1);
        private BarButton mHover = BarButton.None;

        internal event EventHandler<ButtonEventArgs> ButtonClick;

        internal sealed class ButtonEventArgs : EventArgs
        {
            internal readonly BarButton Button;

            internal ButtonEventArgs(BarButton button)
            {
                Button = button;
            }
        }

        public tbTabPanelBar()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            BackColor = Color.FromArgb(240, 243, 247);
        }

        private Rectangle ButtonRect(BarButton b)
        {
            return new Rectangle(4 + (int)b * ButtonWidth, 0, ButtonWidth, Height);
        }

        private bool IsEnabled(BarButton b)
        {
            switch (b)
            {
                case BarButton.Previous: return PreviousEnabled;
                case BarButton.Next: return NextEnabled;
                case BarButton.Refresh: return RefreshEnabled;
                case BarButton.Home: return HomeEnabled;
            }
            return false;
        }

        private BarButton HitTest(Point p)
        {
            if (!ShowWebButtons)
                return BarButton.None;
            for (BarButton b = BarButton.Previous; b <= BarButton.Home; b++)
            {
                if (ButtonRect(b).Contains(p))
                    return b;
            }
            return BarButton.None;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            BarButton b = HitTest(e.Location);
            if (b != mHover)
            {
                mHover = b;
                Cursor = b != BarButton.None && IsEnabled(b) ? Cursors.Hand : Cursors.Default;
                Invalidate();
            }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            mHover = BarButton.None;
            Invalidate();
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            BarButton b = HitTest(e.Location);
            if (e.Button == MouseButtons.Left && b != BarButton.None && IsEnabled(b) && ButtonClick != null)
                ButtonClick(this, new ButtonEventArgs(b));
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            if (BarBackgroundImage != null)
                GuiHelper.DrawBackground(g, ClientRectangle, tbSplitStructure.Empty, BarBackgroundImage);
            g.DrawLine(GuiHelper.GetCachePen(Color.FromArgb(200, 205, 212)), 0, Height - 1, Width, Height - 1);
            int textLeft = 6;
            if (ShowWebButtons)
            {
                SmoothingMode mode = g.SmoothingMode;
                g.SmoothingMode = SmoothingMode.AntiAlias;
                for (BarButton b = BarButton.Previous; b <= BarButton.Home; b++)
                {
                    Rectangle r = ButtonRect(b);
                    Color color = IsEnabled(b) ? (b == mHover ? Color.FromArgb(31, 143, 223) : Color.FromArgb(80, 90, 100)) : Color.FromArgb(190, 195, 200);
                    PaintGlyph(g, b, r, color);
                }
                g.SmoothingMode = mode;
                textLeft = ButtonRect(BarButton.Home).Right + 6;
            }
            if (Title.Length > 0)
            {
                Rectangle tr = new Rectangle(textLeft + TextOffset.X, TextOffset.Y, Math.Max(0, Width - textLeft), Height);
                if (ShadowVisible)
                {
                    Rectangle sr = tr;
                    sr.Offset(ShadowOffset);
                    GuiHelper.DrawText(g, Title, Font, sr, ShadowColor, Color.Transparent, ContentAlignment.MiddleLeft, true, true);
                }
                GuiHelper.DrawText(g, Title, Font, tr, ForeColor, Color.Transparent, ContentAlignment.MiddleLeft, true, true);
            }
            base.OnPaint(e);
        }

        private void PaintGlyph(Graphics g, BarButton b, Rectangle r, Color color)
        {
            int cx = r.X + r.Width / 2, cy = r.Y + r.Height / 2;
            using (Pen pen = new Pen(color, 2f))
            {
                switch (b)
                {
                    case BarButton.Previous:
                        g.DrawLines(pen, new[] { new Point(cx + 3, cy - 6), new Point(cx - 3, cy), new Point(cx + 3, cy + 6) });
                        break;
                    case BarButton.Next:
                        g.DrawLines(pen, new[] { new Point(cx - 3, cy - 6), new Point(cx + 3, cy), new Point(cx - 3, cy + 6) });
                        break;
                    case BarButton.Refresh:
                        if (RefreshStatus == BarRefreshButtonStatus.stopped)
                        {
                            g.DrawLine(pen, cx - 5, cy - 5, cx + 5, cy + 5);
                            g.DrawLine(pen, cx - 5, cy + 5, cx + 5, cy - 5);
                        }
                        else
                        {
                            g.DrawArc(pen, cx - 6, cy - 6, 12, 12, -60, 300);
                            g.FillPolygon(GuiHelper.GetCacheBrush(color), new[] { new Point(cx + 2, cy - 9), new Point(cx + 7, cy - 5), new Point(cx + 1, cy - 3) });
                        }
                        break;
                    case BarButton.Home:
                        g.DrawLines(pen, new[] { new Point(cx - 7, cy), new Point(cx, cy - 7), new Point(cx + 7, cy) });
                        g.DrawRectangle(pen, cx - 4, cy, 8, 6);
                        break;
                }
            }
        }
    }

    /// <summary>
    /// Pages with a row of tabs on top (each with its title, a close mark when it can be closed
    /// and its loading progress), an optional bar with the web buttons, and the shown page's
    /// control below. Closing the last shown page shows its neighbour.
    /// </summary>
    [Designer("TabPanelDesign.TabPanelDesigner, Welmero")]
    public class tbTabPanel : Control
    {
        private readonly tbTabPanelPageCollection mPages;
        private readonly tbTabPanelBar mBar;
        private readonly Panel mContent;
        private tbTabPanelPage mSelectedPage;
        private int mPageHeight = 25;
        private int mPageSpace = 2;
        private bool mPageOnCenter;
        private bool mPagePrevButtonEnable, mPageNextButtonEnable;
        private Image mBackgroundImage;
        private tbSplitStructure mBackgroundSplit;
        private object mPageBackgroundImageSplit;
        private string mPageImageSplit = "";
        private Point mBarOffset = Point.Empty;
        private bool mShowBar = true;
        private string mPageMenuItemCloseText = "";
        private int mHoverTab = -1;
        private bool mHoverClose;

        public event EventHandler SelectIndexChanged;
        public event EventHandler WebPrevious;
        public event EventHandler WebNext;
        public event EventHandler WebRefresh;
        public event EventHandler WebHome;

        public tbTabPanel()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            mPages = new tbTabPanelPageCollection(this);
            mBar = new tbTabPanelBar();
            mBar.Height = 27;
            mBar.ShowWebButtons = false;
            mBar.ButtonClick += Bar_ButtonClick;
            mContent = new Panel();
            Controls.Add(mContent);
            Controls.Add(mBar);
            BackColor = Color.White;
            LayoutParts();
        }

        #region Pages

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public tbTabPanelPageCollection Pages
        {
            get { return mPages; }
        }

        [Browsable(false)]
        public tbTabPanelPage SelectedPage
        {
            get { return mSelectedPage; }
            set
            {
                if (value != null && mPages.IndexOf(value) < 0)
                    return;
                if (mSelectedPage == value)
                    return;
                mSelectedPage = value;
                foreach (tbTabPanelPage p in mPages)
                    p.Control.Visible = p == value;
                if (value != null)
                    value.Control.BringToFront();
                Invalidate();
                OnSelectIndexChanged(EventArgs.Empty);
            }
        }

        [Browsable(false)]
        public int SelectedIndex
        {
            get { return mSelectedPage == null ? -1 : mPages.IndexOf(mSelectedPage); }
            set { SelectedPage = value >= 0 && value < mPages.Count ? mPages[value] : null; }
        }

        protected virtual void OnSelectIndexChanged(EventArgs e)
        {
            EventHandler handler = SelectIndexChanged;
            if (handler != null)
                handler(this, e);
        }

        internal void AttachPage(tbTabPanelPage page)
        {
            Control c = page.Control;
            if (c is Form)
            {
                ((Form)c).TopLevel = false;
                ((Form)c).FormBorderStyle = FormBorderStyle.None;
            }
            c.Dock = DockStyle.Fill;
            c.Visible = false;
            mContent.Controls.Add(c);
        }

        internal void DetachPage(tbTabPanelPage page, int index)
        {
            mContent.Controls.Remove(page.Control);
            if (mSelectedPage == page)
            {
                mSelectedPage = null;
                if (mPages.Count > 0)
                    SelectedPage = mPages[Math.Min(index, mPages.Count - 1)];
                else
                    OnSelectIndexChanged(EventArgs.Empty);
            }
            Invalidate();
        }

        /// <summary>Closes the page: it leaves the panel and its control is disposed.</summary>
        public void ClosePage(tbTabPanelPage page)
        {
            if (page == null || mPages.IndexOf(page) < 0)
                return;
            mPages.Remove(page);
            page.Control.Dispose();
        }

        #endregion

        #region Look

        /// <summary>Height of the row of tabs; 0 hides it.</summary>
        [DefaultValue(25)]
        public int tbPageHeight
        {
            get { return mPageHeight; }
            set { mPageHeight = Math.Max(0, value); LayoutParts(); }
        }

        [DefaultValue(2)]
        public int tbPageSpace
        {
            get { return mPageSpace; }
            set { mPageSpace = value; Invalidate(); }
        }

        /// <summary>Centres the row of tabs.</summary>
        [DefaultValue(false)]
        public bool tbPageOnCenter
        {
            get { return mPageOnCenter; }
            set { mPageOnCenter = value; Invalidate(); }
        }

        [DefaultValue(false)]
        public bool tbPagePrevButtonEnable
        {
            get { return mPagePrevButtonEnable; }
            set { mPagePrevButtonEnable = value; Invalidate(); }
        }

        [DefaultValue(false)]
        public bool tbPageNextButtonEnable
        {
            get { return mPageNextButtonEnable; }
            set { mPageNextButtonEnable = value; Invalidate(); }
        }

        /// <summary>Text of the tab menu item that closes the page.</summary>
        [DefaultValue("")]
        public string tbPageMenuItemCloseText
        {
            get { return mPageMenuItemCloseText; }
            set { mPageMenuItemCloseText = value ?? ""; }
        }

        [DefaultValue(null)]
        public Image tbBackgroundImage
        {
            get { return mBackgroundImage; }
            set { mBackgroundImage = value; Invalidate(); }
        }

        /// <summary>Nine-grid margins "left,top,right,bottom" of tbBackgroundImage.</summary>
        public string tbBackgroundImageSplit
        {
            get { return mBackgroundSplit.GetString; }
            set { mBackgroundSplit = new tbSplitStructure(value); Invalidate(); }
        }

        /// <summary>Background of the tabs: an image, or the nine-grid margins of one.</summary>
        [Browsable(false)]
        public object tbPageBackgroundImageSplit
        {
            get { return mPageBackgroundImageSplit; }
            set { mPageBackgroundImageSplit = value; Invalidate(); }
        }

        /// <summary>Nine-grid margins of the tab background image.</summary>
        [DefaultValue("")]
        public string tbPageImageSplit
        {
            get { return mPageImageSplit; }
            set { mPageImageSplit = value ?? ""; Invalidate(); }
        }

        #endregion

        #region Bar

        /// <summary>Whether the bar under the tabs is shown.</summary>
        [DefaultValue(true)]
        public bool ShowBar
        {
            get { return mShowBar; }
            set { mShowBar = value; LayoutParts(); }
        }

        [DefaultValue(27)]
        public int tbBarHeight
        {
            get { return mBar.Height; }
            set { mBar.Height = value; LayoutParts(); }
        }

        public Point tbBarOffset
        {
            get { return mBarOffset; }
            set { mBarOffset = value; LayoutParts(); }
        }

        public Point tbBarTextOffset
        {
            get { return mBar.TextOffset; }
            set { mBar.TextOffset = value; mBar.Invalidate(); }
        }

        [DefaultValue("")]
        public string tbBarTitle
        {
            get { return mBar.Title; }
            set { mBar.Title = value ?? ""; mBar.Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbBarBackgroundImage
        {
            get { return mBar.BarBackgroundImage; }
            set { mBar.BarBackgroundImage = value; mBar.Invalidate(); }
        }

        /// <summary>Shadow of the bar's title.</summary>
        public Color tbBarShadowColor
        {
            get { return mBar.ShadowColor; }
            set { mBar.ShadowColor = value; mBar.Invalidate(); }
        }

        public Point tbBarShadowOffset
        {
            get { return mBar.ShadowOffset; }
            set { mBar.ShadowOffset = value; mBar.Invalidate(); }
        }

        [DefaultValue(false)]
        public bool tbBarShadowVisible
        {
            get { return mBar.ShadowVisible; }
            set { mBar.ShadowVisible = value; mBar.Invalidate(); }
        }

        /// <summary>Shows the back, forward, refresh and home buttons on the bar.</summary>
        [DefaultValue(false)]
        public bool tbBarShowWebButtons
        {
            get { return mBar.ShowWebButtons; }
            set { mBar.ShowWebButtons = value; mBar.Invalidate(); }
        }

        [DefaultValue(true)]
        public bool tbBarShowRefreshButton
        {
            get { return mBar.RefreshEnabled; }
            set { mBar.RefreshEnabled = value; mBar.Invalidate(); }
        }

        [DefaultValue(true)]
        public bool tbBarWebButtonsPreviousEnable
        {
            get { return mBar.PreviousEnabled; }
            set { mBar.PreviousEnabled = value; mBar.Invalidate(); }
        }

        /// <summary>Another name of tbBarWebButtonsPreviousEnable.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool WebPreviousEnabled
        {
            get { return tbBarWebButtonsPreviousEnable; }
            set { tbBarWebButtonsPreviousEnable = value; }
        }

        [DefaultValue(true)]
        public bool tbBarWebButtonsNextEnable
        {
            get { return mBar.NextEnabled; }
            set { mBar.NextEnabled = value; mBar.Invalidate(); }
        }

        /// <summary>Another name of tbBarWebButtonsNextEnable.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool WebNextEnabled
        {
            get { return tbBarWebButtonsNextEnable; }
            set { tbBarWebButtonsNextEnable = value; }
        }

        [DefaultValue(true)]
        public bool tbBarWebButtonsReflashEnable
        {
            get { return mBar.RefreshEnabled; }
            set { mBar.RefreshEnabled = value; mBar.Invalidate(); }
        }

        [DefaultValue(true)]
        public bool tbBarWebButtonsHomeEnable
        {
            get { return mBar.HomeEnabled; }
            set { mBar.HomeEnabled = value; mBar.Invalidate(); }
        }

        /// <summary>Whether the refresh button shows refresh, or stop while a page loads.</summary>
        [DefaultValue(tbTabPanelBar.BarRefreshButtonStatus.Refresh)]
        public tbTabPanelBar.BarRefreshButtonStatus tbBarWebButtonsRefreshStatus
        {
            get { return mBar.RefreshStatus; }
            set { mBar.RefreshStatus = value; mBar.Invalidate(); }
        }

        /// <summary>Another name of tbBarWebButtonsRefreshStatus.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public tbTabPanelBar.BarRefreshButtonStatus tbBarRefreshButtonStatus
        {
            get { return tbBarWebButtonsRefreshStatus; }
            set { tbBarWebButtonsRefreshStatus = value; }
        }

        private void Bar_ButtonClick(object sender, tbTabPanelBar.ButtonEventArgs e)
        {
            EventHandler handler = null;
            switch (e.Button)
            {
                case tbTabPanelBar.BarButton.Previous: handler = WebPrevious; break;
                case tbTabPanelBar.BarButton.Next: handler = WebNext; break;
                case tbTabPanelBar.BarButton.Refresh: handler = WebRefresh; break;
                case tbTabPanelBar.BarButton.Home: handler = WebHome; break;
            }
            if (handler != null)
                handler(this, EventArgs.Empty);
        }

        #endregion

        #region Layout and painting

        private void LayoutParts()
        {
            if (mBar == null || mContent == null)
                return;
            int top = mPageHeight;
            mBar.Visible = mShowBar;
            if (mShowBar)
            {
                mBar.SetBounds(mBarOffset.X, top + mBarOffset.Y, Math.Max(0, ClientSize.Width - mBarOffset.X), mBar.Height);
                top = mBar.Bottom;
            }
            mContent.SetBounds(0, top, ClientSize.Width, Math.Max(0, ClientSize.Height - top));
            Invalidate();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            LayoutParts();
        }

        private List<Rectangle> TabRects(Graphics g)
        {
            List<Rectangle> rects = new List<Rectangle>();
            int x = 2;
            foreach (tbTabPanelPage p in mPages)
            {
                int w = TextRenderer.MeasureText(g, p.Text, Font).Width + 20 + (p.CanClose ? 14 : 0) + (p.Image != null ? p.Image.Width + 4 : 0);
                w = Math.Max(60, Math.Min(180, w));
                rects.Add(new Rectangle(x, 2, w, Math.Max(0, mPageHeight - 2)));
                x += w + mPageSpace;
            }
            if (mPageOnCenter && rects.Count > 0)
            {
                int total = x - mPageSpace - 2;
                int shift = Math.Max(0, (ClientSize.Width - total) / 2) - 2;
                for (int i = 0; i < rects.Count; i++)
                    rects[i] = new Rectangle(rects[i].X + shift, rects[i].Y, rects[i].Width, rects[i].Height);
            }
            return rects;
        }

        private static Rectangle CloseRect(Rectangle tab)
        {
            return new Rectangle(tab.Right - 16, tab.Y + (tab.Height - 10) / 2, 10, 10);
        }

        private int TabAt(Point p, out bool onClose)
        {
            onClose = false;
            if (mPageHeight == 0 || p.Y >= mPageHeight)
                return -1;
            using (Graphics g = CreateGraphics())
            {
                List<Rectangle> rects = TabRects(g);
                for (int i = 0; i < rects.Count; i++)
                {
                    if (rects[i].Contains(p))
                    {
                        onClose = mPages[i].CanClose && CloseRect(rects[i]).Contains(p);
                        return i;
                    }
                }
            }
            return -1;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            bool onClose;
            int tab = TabAt(e.Location, out onClose);
            if (tab != mHoverTab || onClose != mHoverClose)
            {
                mHoverTab = tab;
                mHoverClose = onClose;
                Cursor = tab >= 0 ? Cursors.Hand : Cursors.Default;
                Invalidate(new Rectangle(0, 0, Width, mPageHeight));
            }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            mHoverTab = -1;
            mHoverClose = false;
            Invalidate(new Rectangle(0, 0, Width, mPageHeight));
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            bool onClose;
            int tab = TabAt(e.Location, out onClose);
            if (tab < 0)
                return;
            tbTabPanelPage page = mPages[tab];
            if (e.Button == MouseButtons.Left)
            {
                if (onClose)
                    ClosePage(page);
                else
                    SelectedPage = page;
            }
            else if (e.Button == MouseButtons.Right && page.CanClose && mPageMenuItemCloseText.Length > 0)
            {
                ContextMenuStrip menu = new ContextMenuStrip();
                menu.Items.Add(mPageMenuItemCloseText, null, (s, a) => ClosePage(page));
                menu.Closed += (s, a) => BeginInvoke((MethodInvoker)menu.Dispose);
                menu.Show(this, e.Location);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            if (mBackgroundImage != null)
                GuiHelper.DrawBackground(g, ClientRectangle, mBackgroundSplit, mBackgroundImage);
            if (mPageHeight > 0)
            {
                Image tabImage = mPageBackgroundImageSplit as Image;
                tbSplitStructure tabSplit = new tbSplitStructure(mPageImageSplit);
                List<Rectangle> rects = TabRects(g);
                g.DrawLine(GuiHelper.GetCachePen(Color.FromArgb(200, 205, 212)), 0, mPageHeight - 1, Width, mPageHeight - 1);
                for (int i = 0; i < rects.Count; i++)
                {
                    tbTabPanelPage p = mPages[i];
                    Rectangle r = rects[i];
                    bool selected = p == mSelectedPage;
                    if (tabImage != null)
                    {
                        GuiHelper.DrawImage(g, r, tabSplit, tabImage, true, selected ? MouseStates.MouseDown : i == mHoverTab ? MouseStates.MouseHover : MouseStates.MouseLeave, ImageState.ThreeState);
                    }
                    else
                    {
                        Color fill = selected ? Color.White : i == mHoverTab ? Color.FromArgb(228, 236, 246) : Color.FromArgb(236, 239, 243);
                        g.FillRectangle(GuiHelper.GetCacheBrush(fill), r);
                        g.DrawRectangle(GuiHelper.GetCachePen(Color.FromArgb(200, 205, 212)), r.X, r.Y, r.Width - 1, r.Height - (selected ? 0 : 1));
                    }
                    Rectangle text = new Rectangle(r.X + 6, r.Y, r.Width - 12 - (p.CanClose ? 14 : 0), r.Height);
                    if (p.Image != null)
                    {
                        g.DrawImage(p.Image, text.X, r.Y + (r.Height - p.Image.Height) / 2, p.Image.Width, p.Image.Height);
                        text = Rectangle.FromLTRB(text.X + p.Image.Width + 4, text.Top, text.Right, text.Bottom);
                    }
                    string title = p.ProgressValue >= 0 && p.ProgressValue < 100 ? p.Text + " " + p.ProgressValue + "%" : p.Text;
                    GuiHelper.DrawText(g, title, Font, text, selected ? Color.Black : Color.FromArgb(80, 80, 80), Color.Transparent, ContentAlignment.MiddleCenter, Enabled, true);
                    if (p.CanClose)
                    {
                        Rectangle c = CloseRect(r);
                        Color color = i == mHoverTab && mHoverClose ? Color.FromArgb(220, 40, 40) : Color.FromArgb(120, 120, 120);
                        using (Pen pen = new Pen(color, 1.5f))
                        {
                            g.DrawLine(pen, c.Left + 2, c.Top + 2, c.Right - 2, c.Bottom - 2);
                            g.DrawLine(pen, c.Left + 2, c.Bottom - 2, c.Right - 2, c.Top + 2);
                        }
                    }
                }
            }
            base.OnPaint(e);
        }

        #endregion
    }
}
