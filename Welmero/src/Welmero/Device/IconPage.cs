using System.Collections.Generic;

namespace Welmero.Device
{
    /// <summary>
    /// One page of the home screen, or the dock (the page at Index 0 of iPhoneIcon.ListPages).
    /// </summary>
    public class IconPage
    {
        private readonly List<IconBase> mListIcons = new List<IconBase>();

        public IconPage(iPageType pageType, int columnCount, int rowCount)
        {
            PageType = pageType;
            ColumnCount = columnCount;
            RowCount = rowCount;
        }

        public List<IconBase> ListIcons { get { return mListIcons; } }

        /// <summary>Its place in iPhoneIcon.ListPages: 0 for the dock, 1 for the first page.</summary>
        public int Index { get; set; }

        public iPageType PageType { get; set; }

        public int ColumnCount { get; set; }

        public int RowCount { get; set; }

        public bool IsEmpty { get { return mListIcons.Count == 0; } }
    }
}
