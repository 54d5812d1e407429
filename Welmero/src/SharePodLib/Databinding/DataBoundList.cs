using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace SharePodLib.Databinding
{
    /// <summary>
    /// A list-type used to encapsulate a datasource. Provides bound sorting, filtering, searching and the like.
    /// </summary>
    public partial class DataBoundList <T>: SortableFilteringBindingList<T>
    {

        protected override void RemoveItem(int index)
        {
            if (OriginalList.Count > 0)
            {
                // Removed from the unfiltered list before the base call, while the index still
                // points at this item.
                OriginalList.Remove(this[index]);
            }
            base.RemoveItem(index);
        }
        private void HandleListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.ItemAdded)
            {
                // Additions are mirrored only when the unfiltered list already holds items.
                if (OriginalList.Count > 0)
                {
                    OriginalList.Add(this[e.NewIndex]);
                }
            }
        }

        /// <summary>
        /// Find the given element in the list
        /// </summary>
        /// <param name="match">a predicate supplying the conditions to check for</param>
        public new T Find(Predicate<T> match)
        {
            // Searches only the visible items. The cast requires the inner store to be a List<T>.
            return ((List<T>)this.Items).Find(match);
        }

        /// <summary>
        /// Find all elements of the list matching the given predicate
        /// </summary>
        /// <param name="match">a predicate supplying the conditions to check for</param>
        public new List<T> FindAll(Predicate<T> match)
        {
            return ((List<T>)this.Items).FindAll(match);
        }
    }
}
