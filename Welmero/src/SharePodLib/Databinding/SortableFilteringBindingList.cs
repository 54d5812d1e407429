using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace SharePodLib.Databinding
{
    /// <summary>
    /// A binding list that sorts by any property of its items (for the grids bound to it) and
    /// keeps OriginalList, the unfiltered items its subclasses mirror changes into.
    /// </summary>
    public class SortableFilteringBindingList<T> : BindingList<T>
    {
        private readonly List<T> _originalList = new List<T>();
        private bool _isSorted;
        private ListSortDirection _sortDirection;
        private PropertyDescriptor _sortProperty;

        protected List<T> OriginalList
        {
            get { return _originalList; }
        }

        protected override bool SupportsSortingCore { get { return true; } }
        protected override bool SupportsSearchingCore { get { return true; } }
        protected override bool IsSortedCore { get { return _isSorted; } }
        protected override ListSortDirection SortDirectionCore { get { return _sortDirection; } }
        protected override PropertyDescriptor SortPropertyCore { get { return _sortProperty; } }

        protected override void ApplySortCore(PropertyDescriptor prop, ListSortDirection direction)
        {
            List<T> items = (List<T>)Items;
            Comparison<T> compare = delegate (T a, T b)
            {
                object x = prop.GetValue(a), y = prop.GetValue(b);
                int result = x == null ? (y == null ? 0 : -1) : (y == null ? 1 : Comparer<object>.Default.Compare(x, y));
                return direction == ListSortDirection.Ascending ? result : -result;
            };
            items.Sort(compare);
            _sortProperty = prop;
            _sortDirection = direction;
            _isSorted = true;
            OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, -1));
        }

        protected override void RemoveSortCore()
        {
            _isSorted = false;
            _sortProperty = null;
        }

        protected override int FindCore(PropertyDescriptor prop, object key)
        {
            for (int i = 0; i < Count; i++)
            {
                if (Equals(prop.GetValue(this[i]), key)) return i;
            }
            return -1;
        }

        public T Find(Predicate<T> match)
        {
            return ((List<T>)Items).Find(match);
        }

        public List<T> FindAll(Predicate<T> match)
        {
            return ((List<T>)Items).FindAll(match);
        }
    }
}
