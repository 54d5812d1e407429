namespace Welmero.Components
{
    public partial class tbTreeNodeCollection
    {
        /// <summary>
        /// Adds a fixed node (e.g. the contacts in no group) after the others: it shows its count
        /// and can't be renamed or deleted by the user.
        /// </summary>
        public tbTreeNode AddSpecial(string name, string text)
        {
            tbTreeNode node = Add(name, text);
            node.RenameEnable = false;
            node.ShowDischarge = false;
            node.ShowCount = true;
            return node;
        }
    }
}
