using System.Collections;
using System.Collections.Generic;
using System.Drawing;

namespace Welmero.Components
{
    /// <summary>
    /// The nodes of a tbTreeView (its roots) or of a tbTreeNode (its children). The string
    /// indexer finds a node by Name among these nodes and, failing that, among their descendants.
    /// </summary>
    public partial class tbTreeNodeCollection : IEnumerable<tbTreeNode>
    {
        private readonly List<tbTreeNode> mList = new List<tbTreeNode>();
        private readonly tbTreeView mTree;
        private readonly tbTreeNode mOwner;

        internal tbTreeNodeCollection(tbTreeView tree)
        {
            mTree = tree;
        }

        internal tbTreeNodeCollection(tbTreeNode owner)
        {
            mOwner = owner;
        }

        internal tbTreeView TreeView
        {
            get { return mOwner != null ? mOwner.TreeView : mTree; }
        }

        public int Count
        {
            get { return mList.Count; }
        }

        public tbTreeNode this[int index]
        {
            get { return mList[index]; }
        }

        public tbTreeNode this[string name]
        {
            get
            {
                foreach (tbTreeNode node in mList)
                    if (node.Name == name) return node;
                foreach (tbTreeNode node in mList)
                {
                    tbTreeNode found = node.ChildNodes[name];
                    if (found != null) return found;
                }
                return null;
            }
        }

        public tbTreeNode Add(tbTreeNode node)
        {
            return Insert(mList.Count, node);
        }

        public tbTreeNode Add(string name, string text)
        {
            return Add(new tbTreeNode(name, text));
        }

        public tbTreeNode Add(string name, string text, bool isGroup)
        {
            return Add(new tbTreeNode(name, text, isGroup));
        }

        public tbTreeNode Add(string name, string text, Image icon)
        {
            tbTreeNode node = new tbTreeNode(name, text);
            node.NodeIcon = icon;
            return Add(node);
        }

        public tbTreeNode Add(string name, string text, bool isGroup, bool showPlusMinus)
        {
            return Add(new tbTreeNode(name, text, isGroup, showPlusMinus));
        }

        public tbTreeNode Add(string name, string text, bool isGroup, bool showPlusMinus, Image icon)
        {
            tbTreeNode node = new tbTreeNode(name, text, isGroup, showPlusMinus);
            node.NodeIcon = icon;
            return Add(node);
        }

        public tbTreeNode Add(int index, string name, string text, bool isGroup)
        {
            return Insert(index, new tbTreeNode(name, text, isGroup));
        }

        public tbTreeNode Add(int index, string name, string text, bool isGroup, bool showPlusMinus, Image icon)
        {
            tbTreeNode node = new tbTreeNode(name, text, isGroup, showPlusMinus);
            node.NodeIcon = icon;
            return Insert(index, node);
        }

        public tbTreeNode Insert(int index, tbTreeNode node)
        {
            if (node.ParentCollection != null) node.ParentCollection.Remove(node);
            if (index < 0) index = 0;
            if (index > mList.Count) index = mList.Count;
            mList.Insert(index, node);
            node.ParentCollection = this;
            node.ParentNode = mOwner;
            tbTreeView tree = TreeView;
            if (tree != null) tree.AttachNode(node);
            if (mOwner != null) mOwner.Invalidate();
            return node;
        }

        public void Remove(tbTreeNode node)
        {
            if (node == null) return;
            if (!mList.Contains(node))
            {
                // A node further down is removed from its own parent's list.
                if (node.ParentCollection != null && IsDescendant(node)) node.ParentCollection.Remove(node);
                return;
            }
            mList.Remove(node);
            node.ParentCollection = null;
            node.ParentNode = null;
            tbTreeView tree = TreeView;
            if (tree != null) tree.DetachNode(node);
            if (mOwner != null) mOwner.Invalidate();
        }

        public void RemoveAt(int index)
        {
            Remove(mList[index]);
        }

        public void Clear()
        {
            while (mList.Count > 0) Remove(mList[mList.Count - 1]);
        }

        public bool Contains(tbTreeNode node)
        {
            return mList.Contains(node);
        }

        private bool IsDescendant(tbTreeNode node)
        {
            for (tbTreeNode p = node.ParentNode; p != null; p = p.ParentNode)
                if (mList.Contains(p)) return true;
            return false;
        }

        public bool ContainsKey(string name)
        {
            return this[name] != null;
        }

        public int IndexOf(tbTreeNode node)
        {
            return mList.IndexOf(node);
        }

        // A copy is walked, so a loop may remove the nodes it visits.
        public IEnumerator<tbTreeNode> GetEnumerator()
        {
            return new List<tbTreeNode>(mList).GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }
}
