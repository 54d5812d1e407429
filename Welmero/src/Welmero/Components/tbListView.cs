using System;
using System.Collections;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>What a list item stands for (kept in the item's Tag).</summary>
    public enum ListViewItemType
    {
        File,
        Folder,
        Directory,
        FileDir,
        FileSharing,
        ProgramItem,
        Shortcut,
        Album,
        Photo,
        pic,
    }

    /// <summary>How the image view shows its pictures.</summary>
    public enum ViewType
    {
        Default,
        Normal,
        Standard,
        Single,
        Fit,
        LargeIcon,
        Image,
        ImageView,
        ViewPicture,
        BigShow,
        ScreenShot,
        BorderBar,
        FromPC,
        iPhoneContact,
    }

    /// <summary>An item of a tbListView.</summary>
    public class tbListViewItem : ListViewItem
    {
        public tbListViewItem()
        {
        }

        public tbListViewItem(string text) : base(text)
        {
        }

        public tbListViewItem(string text, string imageKey) : base(text, imageKey)
        {
        }
    }

    /// <summary>Sorts list items by the text of one column (numbers by value).</summary>
    public class ListViewItemComparer : IComparer
    {
        public ListViewItemComparer(int column)
        {
            Column = column;
            SortOrder = SortOrder.Ascending;
        }

        public int Column { get; set; }

        public SortOrder SortOrder { get; set; }

        public int Compare(object x, object y)
        {
            string a = TextOf(x as ListViewItem), b = TextOf(y as ListViewItem);
            double na, nb;
            int result = double.TryParse(a, out na) && double.TryParse(b, out nb) ? na.CompareTo(nb) : string.Compare(a, b, StringComparison.CurrentCultureIgnoreCase);
            if (SortOrder == SortOrder.Descending) return -result;
            return SortOrder == SortOrder.None ? 0 : result;
        }

        private string TextOf(ListViewItem item)
        {
            if (item == null) return "";
            return Column < item.SubItems.Count ? item.SubItems[Column].Text : "";
        }
    }

    /// <summary>
    /// List of files or pictures. When its items move (it scrolls), ScrollBar is set and
    /// ScrollChanged raised, so a page loading thumbnails can restart at the visible items;
    /// ResponseIndex is the pages' counter that stops an older loading pass.
    /// </summary>
    public partial class tbListView : ListView
    {
        public delegate void ScrollChangedEventHandler(object sender, bool cancelScroll);

        public event ScrollChangedEventHandler ScrollChanged;

        private readonly Timer mScrollWatch = new Timer();
        private Point mFirstItemAt = new Point(int.MinValue, int.MinValue);
        private Size mIconSpacing = Size.Empty;

        public tbListView()
        {
            DoubleBuffered = true;
            mScrollWatch.Interval = 150;
            mScrollWatch.Tick += ScrollWatch_Tick;
        }

        public int ResponseIndex { get; set; }

        /// <summary>Set when the list scrolled; the page that reads it clears it.</summary>
        public bool ScrollBar { get; set; }

        /// <summary>Set by a page while it updates the items' thumbnails.</summary>
        public bool ThumbnailUpdate { get; set; }

        /// <summary>The visible area, in the items' coordinates.</summary>
        public Rectangle ViewRectangle
        {
            get { return ClientRectangle; }
        }

        public Size LargeImageSize
        {
            get { return LargeImageList != null ? LargeImageList.ImageSize : new Size(32, 32); }
        }

        public Size IconSpacing
        {
            get { return mIconSpacing; }
        }

        /// <summary>Spacing of the large icons (honoured where the list is a native Windows list).</summary>
        public void SetIconSpacing(Size spacing)
        {
            mIconSpacing = spacing;
            if (IsHandleCreated && Type.GetType("Mono.Runtime") == null)
                SendMessage(Handle, 0x1000 + 53, IntPtr.Zero, (IntPtr)((spacing.Height << 16) | (spacing.Width & 0xFFFF)));
        }

        [DllImport("user32.dll")]
        private static extern IntPtr SendMessage(IntPtr hWnd, int msg, IntPtr wParam, IntPtr lParam);

        /// <summary>Removes all items and stops the loading pass that works on them.</summary>
        public void ClearViewItem()
        {
            BeginUpdate();
            Items.Clear();
            EndUpdate();
            ResponseIndex += 1;
            mFirstItemAt = new Point(int.MinValue, int.MinValue);
        }

        /// <summary>Sorts by column, keeping the order of the comparer in place (ascending for a new one).</summary>
        public void ListViewSort(int column)
        {
            ListViewItemComparer sorter = ListViewItemSorter as ListViewItemComparer;
            if (sorter == null)
                ListViewItemSorter = new ListViewItemComparer(column);
            else
                sorter.Column = column;
            Sort();
        }

        /// <summary>A click on a column header sorts by it; a second click turns the order round.</summary>
        protected override void OnColumnClick(ColumnClickEventArgs e)
        {
            ListViewItemComparer sorter = ListViewItemSorter as ListViewItemComparer;
            if (sorter != null && sorter.Column == e.Column)
                sorter.SortOrder = sorter.SortOrder == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending;
            else if (sorter != null)
                sorter.SortOrder = SortOrder.Ascending;
            ListViewSort(e.Column);
            base.OnColumnClick(e);
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            mScrollWatch.Start();
            if (!mIconSpacing.IsEmpty) SetIconSpacing(mIconSpacing);
        }

        protected override void OnHandleDestroyed(EventArgs e)
        {
            mScrollWatch.Stop();
            base.OnHandleDestroyed(e);
        }

        private void ScrollWatch_Tick(object sender, EventArgs e)
        {
            if (!Visible || Items.Count == 0) return;
            Point at;
            try
            {
                at = GetItemRect(0).Location;
            }
            catch (Exception)
            {
                return;
            }
            if (mFirstItemAt.X == int.MinValue)
            {
                mFirstItemAt = at;
                return;
            }
            if (at == mFirstItemAt) return;
            mFirstItemAt = at;
            OnScrollChanged();
        }

        /// <summary>Marks the scroll and tells the page.</summary>
        protected virtual void OnScrollChanged()
        {
            ScrollBar = true;
            if (ScrollChanged != null) ScrollChanged(this, false);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) mScrollWatch.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>A panel holding one tbListView (MainListView), which a page may replace.</summary>
    public class tbScrollBarListview : Panel
    {
        private tbListView mListView;

        public tbScrollBarListview()
        {
            ListView = new tbListView();
        }

        public tbListView MainListView
        {
            get { return mListView; }
        }

        public tbListView ListView
        {
            get { return mListView; }
            set
            {
                if (value == mListView) return;
                if (mListView != null) Controls.Remove(mListView);
                mListView = value;
                if (mListView != null)
                {
                    mListView.Dock = DockStyle.Fill;
                    Controls.Add(mListView);
                }
            }
        }
    }
}
