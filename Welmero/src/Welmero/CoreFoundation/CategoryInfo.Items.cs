namespace Welmero.CoreFoundation
{
    public partial class CategoryInfo
    {
        public partial class CategoryItem
        {
            /// <summary>An entry of the local software page's category list: the key of its button
            /// (<see cref="Name"/>), the text it shows, its count and whether it is the chosen one.</summary>
            public CategoryItem(string name, string text, int count, bool selected)
                : this(name, count)
            {
                Text = text;
                Selected = selected;
            }

            /// <summary>The text the entry shows (without its count).</summary>
            public string Text { get; set; }

            /// <summary>The entry is the chosen category.</summary>
            public bool Selected { get; set; }
        }
    }
}
