using System.Collections.Generic;
using System.Drawing;
using Welmero.CoreFoundation;

namespace Welmero.Device
{
    /// <summary>
    /// One place on the home screen: an application (IconItem) or a folder (IconList). Properties
    /// holds the entry as the springboard service gave it, so that what the screens do not change
    /// goes back to the phone unchanged.
    /// </summary>
    public abstract class IconBase
    {
        protected IconBase(Dictionary<object, object> properties)
        {
            Properties = properties ?? new Dictionary<object, object>();
        }

        public Dictionary<object, object> Properties { get; private set; }

        public string DisplayName
        {
            get { return Text("displayName"); }
            set { Properties["displayName"] = value ?? string.Empty; }
        }

        public abstract string DisplayIdentifier { get; }

        public Image Icon { get; set; }

        protected string Text(string key)
        {
            object value;
            return Properties.TryGetValue(key, out value) && value != null ? value.ToString() : string.Empty;
        }

        /// <summary>The entry as the springboard service takes it back.</summary>
        internal abstract Dictionary<object, object> ToIconState();
    }

    /// <summary>An application (or web clip) on the home screen.</summary>
    public class IconItem : IconBase
    {
        public IconItem(Dictionary<object, object> properties, ApplicationType appType) : base(properties)
        {
            AppType = appType;
        }

        public override string DisplayIdentifier
        {
            get
            {
                string id = Text("displayIdentifier");
                return id.Length > 0 ? id : Text("bundleIdentifier");
            }
        }

        public string BundleIdentifier
        {
            get
            {
                string id = Text("bundleIdentifier");
                return id.Length > 0 ? id : Text("displayIdentifier");
            }
        }

        public string Name { get { return DisplayName; } }

        public ApplicationType AppType { get; set; }

        internal override Dictionary<object, object> ToIconState()
        {
            return new Dictionary<object, object>(Properties);
        }
    }

    /// <summary>A folder (or the newsstand) and the applications in it.</summary>
    public class IconList : IconBase
    {
        private readonly List<IconItem> mItems = new List<IconItem>();

        public IconList(Dictionary<object, object> properties) : base(properties)
        {
            ListType = Text("listType") == "newsstand" ? iListType.Newsstand : iListType.Folder;
        }

        public List<IconItem> Items { get { return mItems; } }

        public iListType ListType { get; set; }

        /// <summary>Its place on its page.</summary>
        public int Index { get; set; }

        public override string DisplayIdentifier
        {
            get
            {
                string id = Text("displayIdentifier");
                return id.Length > 0 ? id : DisplayName;
            }
        }

        internal override Dictionary<object, object> ToIconState()
        {
            Dictionary<object, object> state = new Dictionary<object, object>(Properties);
            List<object> items = new List<object>();
            foreach (IconItem item in mItems)
            {
                items.Add(item.ToIconState());
            }
            state["listType"] = ListType == iListType.Newsstand ? "newsstand" : "folder";
            state["displayName"] = DisplayName;
            state["iconLists"] = new object[] { items.ToArray() };
            return state;
        }
    }
}
