using System;
using System.ComponentModel;

namespace Welmero.Components
{
    /// <summary>
    /// Raised for a node whose Checked (selected) state changed. NeedSelectNode set by a handler
    /// hands the selection back to the node that was selected before.
    /// </summary>
    public partial class tbTreeView_SelectedIndexChanged_EventArgs : EventArgs
    {
        private readonly tbTreeNode mNode;

        public tbTreeView_SelectedIndexChanged_EventArgs(tbTreeNode node)
        {
            mNode = node;
        }

        public tbTreeNode Node
        {
            get { return mNode; }
        }

        public bool NeedSelectNode { get; set; }
    }

    /// <summary>
    /// Carries the node whose discharge (eject/delete) button was clicked, or whose label was edited.
    /// </summary>
    public class tbTreeView_DischargeButtonClick_EventArgs : EventArgs
    {
        private readonly tbTreeNode mNode;

        public tbTreeView_DischargeButtonClick_EventArgs(tbTreeNode node)
        {
            mNode = node;
        }

        public tbTreeNode Node
        {
            get { return mNode; }
        }
    }

    /// <summary>
    /// Raised before a node's edited text is taken; Cancel keeps the old text.
    /// </summary>
    public partial class tbTreeNodeCancelEventArgs : CancelEventArgs
    {
        private readonly tbTreeNode mNode;
        private readonly string mNewText;

        public tbTreeNodeCancelEventArgs(tbTreeNode node, string newText)
        {
            mNode = node;
            mNewText = newText;
        }

        public tbTreeNode Node
        {
            get { return mNode; }
        }

        public string NewText
        {
            get { return mNewText; }
        }
    }
}
