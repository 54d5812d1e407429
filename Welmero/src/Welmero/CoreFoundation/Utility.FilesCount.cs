using System.Windows.Forms;

namespace Welmero.CoreFoundation
{
    public static partial class Utility
    {
        /// <summary>
        /// The number of files (not folders) among list items: an item is a folder when its tag
        /// says so (Welmero.Components.ListViewItemType Folder or Directory).
        /// </summary>
        public static int GetFilesCount(ListView.ListViewItemCollection items)
        {
            int count = 0;
            foreach (ListViewItem item in items)
            {
                string tag = item.Tag == null ? string.Empty : item.Tag.ToString();
                if (tag != "Folder" && tag != "Directory")
                    count++;
            }
            return count;
        }

        /// <summary>
        /// Shows how many items a tree node holds after its text ("Name (3)"), or takes the
        /// count away; with withChildren the number is that of its child nodes.
        /// </summary>
        public static void SetNodeFileCount(TreeNode node, bool show, bool withChildren)
        {
            if (node == null)
                return;
            string text = node.Text;
            int open = text.LastIndexOf(" (");
            if (open > 0 && text.EndsWith(")"))
                text = text.Substring(0, open);
            if (show && withChildren)
                text = text + " (" + node.Nodes.Count + ")";
            node.Text = text;
        }
    }
}
