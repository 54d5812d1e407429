using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// A row of a tbDataGridView. A group row (isGroup) heads the rows added to its group: it is
    /// drawn as one band with the group text, and hiding it hides its rows.
    /// </summary>
    public class tbDataGridViewRow : DataGridViewRow
    {
        private List<tbDataGridViewRow> mRows = new List<tbDataGridViewRow>();
        private bool mExpanded = true;

        public bool isGroup { get; internal set; }

        /// <summary>The group header this row belongs to (a group row's own group is itself).</summary>
        public tbDataGridViewRow Group { get; internal set; }

        /// <summary>The key (and shown title) of the row's group.</summary>
        public string GroupText { get; internal set; } = "";

        /// <summary>The group's second name (may be empty).</summary>
        public string GroupName { get; set; } = "";

        /// <summary>Link text drawn at the right of a group row; a click on it raises GroupTextClick.</summary>
        public string GroupClickText { get; set; } = "";

        /// <summary>Draws a drop-down mark after GroupClickText.</summary>
        public bool ShowIconMore { get; set; }

        /// <summary>Where GroupClickText was last drawn, in row coordinates.</summary>
        public Rectangle GroupClickRect { get; internal set; }

        /// <summary>The rows of this group (for a group row).</summary>
        public List<tbDataGridViewRow> Rows
        {
            get { return mRows; }
        }

        /// <summary>A group row's rows are shown only while it is expanded.</summary>
        public bool Expanded
        {
            get { return mExpanded; }
            set
            {
                mExpanded = value;
                foreach (tbDataGridViewRow row in mRows) row.UpdateVisible();
            }
        }

        private bool mUserVisible = true;

        /// <summary>Hiding a group row hides its rows with it.</summary>
        public new bool Visible
        {
            get { return base.Visible; }
            set
            {
                mUserVisible = value;
                UpdateVisible();
                if (isGroup)
                    foreach (tbDataGridViewRow row in mRows) row.UpdateVisible();
            }
        }

        internal void UpdateVisible()
        {
            bool shown = mUserVisible;
            if (!isGroup && Group != null) shown = shown && Group.mUserVisible && Group.mExpanded;
            if (DataGridView == null || Index < 0) return;
            if (base.Visible != shown)
            {
                // The current row cannot be hidden while it holds the current cell.
                if (!shown && DataGridView.CurrentRow == this) DataGridView.CurrentCell = null;
                base.Visible = shown;
            }
        }

        public override object Clone()
        {
            tbDataGridViewRow row = (tbDataGridViewRow)base.Clone();
            // The copy starts a list of its own (a memberwise copy would share this one).
            row.mRows = new List<tbDataGridViewRow>();
            row.Group = null;
            row.mUserVisible = true;
            row.mExpanded = true;
            row.isGroup = isGroup;
            row.GroupText = GroupText;
            row.GroupName = GroupName;
            row.GroupClickText = GroupClickText;
            row.ShowIconMore = ShowIconMore;
            return row;
        }
    }
}
