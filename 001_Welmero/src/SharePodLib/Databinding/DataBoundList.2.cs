namespace SharePodLib.Databinding {
    public class DataBoundList<T> : SortableFilteringBindingList<T> {
        /// <summary>
        /// Removes the item from OriginalList before the base removal, because this[index] must
        /// still resolve to the item being removed.
        /// </summary>
        protected override void RemoveItem(int index) {
            //Somewhere along the line it's not unlinking
            if (this.OriginalList.Count > 0) {
                this.OriginalList.Remove(this[index]);
            }
            base.RemoveItem(index);
        }
        private void OnListChanged(object sender, System.ComponentModel.ListChangedEventArgs e) {
            if (this.OriginalList.Count > 0) {
                if (e.ListChangedType == System.ComponentModel.ListChangedType.ItemAdded) {
                    // Mirrors additions into OriginalList, but only while OriginalList already
                    // holds items.
                    this.OriginalList.Add(this[e.NewIndex]);
                }
            }
        }
        public T Find(System.Predicate<T> match) {
            return ((System.Collections.Generic.List<T>)this.Items).Find(match);
        }
        public System.Collections.Generic.List<T> FindAll(System.Predicate<T> match) {
            return ((System.Collections.Generic.List<T>)this.Items).FindAll(match);
        }
    }
}
