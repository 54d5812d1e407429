namespace Welmero.Components
{
    public partial class tbTreeView
    {
        /// <summary>Another name of Nodes.</summary>
        public tbTreeNodeCollection tbNodes
        {
            get { return Nodes; }
        }
    }

    public partial class tbTreeView_SelectedIndexChanged_EventArgs
    {
        /// <summary>The button (of a category bar) whose choice changed the selection, when one did.</summary>
        public object Button { get; set; }
    }

    public partial class tbTreeNodeCancelEventArgs
    {
        /// <summary>The node's text before the edit (the text it still has while the new one is checked).</summary>
        public string OldText
        {
            get { return Node != null ? Node.Text : null; }
        }
    }
}
