/*
 * Copies each item added through the bound list into OriginalList, but only while OriginalList
 * already holds at least one item.
 */
namespace SharePodLib.Databinding {
    public partial class DataBoundList<T> : SortableFilteringBindingList<T> {
        private void OnListChanged(object sender, System.ComponentModel.ListChangedEventArgs e) {
            if (this.OriginalList.Count > 0) {
                if (e.ListChangedType == System.ComponentModel.ListChangedType.ItemAdded) {
                    this.OriginalList.Add(this[e.NewIndex]);
                }
            }
        }
    }
}
