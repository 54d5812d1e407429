namespace Welmero.Components
{
    public partial class tbTreeNodeCollection
    {
        /// <summary>The position of the node of that name among these nodes; -1 when it is not one of them.</summary>
        public int IndexOfKey(string name)
        {
            for (int i = 0; i < mList.Count; i++)
            {
                if (mList[i].Name == name)
                {
                    return i;
                }
            }
            return -1;
        }
    }
}
