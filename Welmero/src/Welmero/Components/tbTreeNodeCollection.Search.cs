namespace Welmero.Components
{
    public partial class tbTreeNodeCollection
    {
        /// <summary>
        /// The node named after key (its name is key's text) among these nodes; when there is
        /// none, it is added with the text given.
        /// </summary>
        public tbTreeNode Search(string text, object key, bool isGroup)
        {
            string name = key == null ? string.Empty : key.ToString();
            int index = IndexOfKey(name);
            return index >= 0 ? mList[index] : Add(name, text, isGroup);
        }
    }
}
