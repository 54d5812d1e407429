namespace Welmero.Components
{
    public partial class tbTreeView
    {
        /// <summary>
        /// The count of songs of the selected category node (the music page sets it after adding or
        /// deleting songs): the node shows it (blank when none); its Tag (the category) is kept.
        /// </summary>
        public void SetcategoryMesicCount(int count)
        {
            tbTreeNode node = SelectedNode;
            if (node == null)
                return;
            if (count < 0)
                count = 0;
            node.NodeCountNumber = count > 0 ? count.ToString() : string.Empty;
        }
    }
}
