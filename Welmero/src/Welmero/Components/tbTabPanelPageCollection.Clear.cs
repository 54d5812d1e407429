namespace Welmero.Components
{
    public partial class tbTabPanelPageCollection
    {
        /// <summary>Removes every page.</summary>
        public void Clear()
        {
            while (mPages.Count > 0)
            {
                Remove(mPages[mPages.Count - 1]);
            }
        }
    }
}
