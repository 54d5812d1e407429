using System;
using System.Collections;
using System.Collections.Generic;
using Welmero.CoreFoundation;

namespace Welmero.Device
{
    /// <summary>
    /// The home screen layout of a phone: ListPages(0) is the dock, ListPages(1) on its pages. It is
    /// read from and written to the phone's springboard service (iPhoneDevice.GetIconState /
    /// SetIconState), kept as a property list file (the same icon state), and sorted by genre.
    /// </summary>
    public class iPhoneIcon
    {
        private readonly List<IconPage> mListPages = new List<IconPage>();

        public iPhoneIcon(iPhoneDevice device)
        {
            Device = device;
            TextFolder = string.Empty;
            TextTool = string.Empty;
        }

        public iPhoneDevice Device { get; set; }

        public List<IconPage> ListPages { get { return mListPages; } }

        /// <summary>The name of the folder that sorting by genre gives the applications of no known genre.</summary>
        public string TextFolder { get; set; }

        /// <summary>The name of the folder that sorting by genre gives the phone's own applications.</summary>
        public string TextTool { get; set; }

        /// <summary>The kind of home screen the phone has, from its product type.</summary>
        public iPageType PageType
        {
            get
            {
                string product = Device != null ? Device.ProductType ?? string.Empty : string.Empty;
                if (product.StartsWith("iPad", StringComparison.OrdinalIgnoreCase))
                {
                    return iPageType.Normal;
                }
                int major = 0;
                foreach (string prefix in new[] { "iPhone", "iPod" })
                {
                    if (product.StartsWith(prefix, StringComparison.OrdinalIgnoreCase))
                    {
                        string rest = product.Substring(prefix.Length);
                        int comma = rest.IndexOf(',');
                        int.TryParse(comma >= 0 ? rest.Substring(0, comma) : rest, out major);
                    }
                }
                return major >= 5 ? iPageType.DataItem : iPageType.iPhoneType;
            }
        }

        private static int Columns(iPageType type) { return type == iPageType.Main ? 5 : 4; }

        private static int Rows(iPageType type) { return type == iPageType.iPhoneType ? 4 : (type == iPageType.Main ? 4 : 5); }

        private static int DockCount(iPageType type) { return type == iPageType.Normal || type == iPageType.Main ? 6 : 4; }

        /// <summary>How many applications a folder holds.</summary>
        public int FolderCapacity
        {
            get
            {
                iPageType type = PageType;
                return type == iPageType.iPhoneType ? 12 : (type == iPageType.DataItem ? 16 : 20);
            }
        }

        private int PageCapacity
        {
            get
            {
                iPageType type = PageType;
                return Columns(type) * Rows(type);
            }
        }

        /// <summary>Adds an empty page after the last.</summary>
        public IconPage AddPage()
        {
            iPageType type = PageType;
            IconPage page = new IconPage(type, Columns(type), Rows(type));
            mListPages.Add(page);
            UpdatePageNumber();
            return page;
        }

        /// <summary>Numbers the pages after their places in ListPages (the dock is 0).</summary>
        public void UpdatePageNumber()
        {
            for (int i = 0; i < mListPages.Count; i++)
            {
                mListPages[i].Index = i;
            }
        }

        // ---- reading and writing the icon state ----

        public bool LoadFromDevice()
        {
            if (Device == null)
            {
                return false;
            }
            object state = Device.GetIconState();
            if (!(state is IList))
            {
                return false;
            }
            mListPages.Clear();
            mListPages.AddRange(Parse((IList)state));
            return true;
        }

        public bool SaveToDevice()
        {
            return Device != null && Device.SetIconState(ToIconState());
        }

        public bool SaveToPlist(string path)
        {
            return CoreFoundation.WritePlist(ToIconState(), path);
        }

        /// <summary>
        /// Lays the phone's icons out as the file says: what the file holds and the phone no longer
        /// has is left out, and what the phone has that the file does not name goes after the rest.
        /// </summary>
        public bool LoadFromPlist(string path)
        {
            IList state = CoreFoundation.ReadPlist_managed(path) as IList;
            if (state == null)
            {
                return false;
            }
            List<IconPage> pages = Parse(state);
            if (mListPages.Count > 0)
            {
                Dictionary<string, IconItem> onPhone = new Dictionary<string, IconItem>();
                foreach (IconItem item in AllItems(mListPages))
                {
                    onPhone[item.DisplayIdentifier] = item;
                }
                foreach (IconPage page in pages)
                {
                    for (int i = page.ListIcons.Count - 1; i >= 0; i--)
                    {
                        IconList list = page.ListIcons[i] as IconList;
                        if (list != null)
                        {
                            for (int j = list.Items.Count - 1; j >= 0; j--)
                            {
                                if (!Take(onPhone, list.Items[j], out IconItem item)) list.Items.RemoveAt(j); else list.Items[j] = item;
                            }
                            if (list.Items.Count == 0) page.ListIcons.RemoveAt(i);
                        }
                        else if (!Take(onPhone, (IconItem)page.ListIcons[i], out IconItem item))
                        {
                            page.ListIcons.RemoveAt(i);
                        }
                        else
                        {
                            page.ListIcons[i] = item;
                        }
                    }
                }
                mListPages.Clear();
                mListPages.AddRange(pages);
                foreach (IconItem rest in onPhone.Values)
                {
                    Place(rest);
                }
            }
            else
            {
                mListPages.Clear();
                mListPages.AddRange(pages);
            }
            UpdatePageNumber();
            return true;
        }

        private static bool Take(Dictionary<string, IconItem> onPhone, IconItem wanted, out IconItem item)
        {
            if (onPhone.TryGetValue(wanted.DisplayIdentifier, out item))
            {
                onPhone.Remove(wanted.DisplayIdentifier);
                return true;
            }
            return false;
        }

        /// <summary>Puts an icon on the first page after the last that holds icons, adding a page when it is full.</summary>
        private void Place(IconBase icon)
        {
            IconPage last = mListPages[mListPages.Count - 1];
            if (last.ListIcons.Count >= PageCapacity)
            {
                last = AddPage();
            }
            last.ListIcons.Add(icon);
        }

        private static IEnumerable<IconItem> AllItems(List<IconPage> pages)
        {
            foreach (IconPage page in pages)
            {
                foreach (IconBase icon in page.ListIcons)
                {
                    if (icon is IconList list)
                    {
                        foreach (IconItem item in list.Items)
                        {
                            yield return item;
                        }
                    }
                    else
                    {
                        yield return (IconItem)icon;
                    }
                }
            }
        }

        /// <summary>The pages of an icon state: the dock first, then at least one page.</summary>
        private List<IconPage> Parse(IList state)
        {
            iPageType type = PageType;
            Dictionary<string, FileSharingPackageInfo> user = Device != null && Device.IsConnected ? Device.InstalledApplications(ApplicationType.User, false) : null;
            List<IconPage> pages = new List<IconPage>();
            for (int i = 0; i < state.Count || pages.Count < 2; i++)
            {
                IconPage page = i == 0 ? new IconPage(type, DockCount(type), 1) : new IconPage(type, Columns(type), Rows(type));
                page.Index = i;
                if (i < state.Count && state[i] is IList icons)
                {
                    foreach (object entry in icons)
                    {
                        IconBase icon = ParseIcon(entry as Dictionary<object, object>, user);
                        if (icon != null)
                        {
                            page.ListIcons.Add(icon);
                        }
                    }
                }
                pages.Add(page);
            }
            return pages;
        }

        private static IconBase ParseIcon(Dictionary<object, object> entry, Dictionary<string, FileSharingPackageInfo> user)
        {
            if (entry == null)
            {
                return null;
            }
            if (entry.TryGetValue("iconLists", out object lists) && lists is IList)
            {
                IconList folder = new IconList(entry);
                foreach (object list in (IList)lists)
                {
                    if (list is IList items)
                    {
                        foreach (object item in items)
                        {
                            if (ParseIcon(item as Dictionary<object, object>, user) is IconItem app)
                            {
                                folder.Items.Add(app);
                            }
                        }
                    }
                }
                entry.Remove("iconLists");
                return folder;
            }
            IconItem icon = new IconItem(entry, ApplicationType.System);
            if (icon.DisplayIdentifier.Length == 0)
            {
                return null;
            }
            if (user != null && user.ContainsKey(icon.BundleIdentifier))
            {
                icon.AppType = ApplicationType.User;
            }
            else if (icon.DisplayIdentifier.StartsWith("com.apple.webapp", StringComparison.OrdinalIgnoreCase))
            {
                icon.AppType = ApplicationType.WebClip;
            }
            return icon;
        }

        private object ToIconState()
        {
            List<object> pages = new List<object>();
            foreach (IconPage page in mListPages)
            {
                List<object> icons = new List<object>();
                foreach (IconBase icon in page.ListIcons)
                {
                    icons.Add(icon.ToIconState());
                }
                pages.Add(icons.ToArray());
            }
            return pages.ToArray();
        }

        // ---- sorting by genre ----

        /// <summary>
        /// Sorts the icons of the pages by genre: the applications of each genre go into a folder of
        /// that name (several when one is full), the phone's own into a folder named TextTool and
        /// those of no known genre into one named TextFolder, or one by one after the folders. The
        /// dock and the pages the choices keep stay as they are.
        /// </summary>
        public bool LoadByIntelligent(IntelligentPara para)
        {
            if (mListPages.Count < 2)
            {
                return false;
            }
            int oldCount = mListPages.Count;
            Func<int, bool> keep = p => p < oldCount && ((p == 1 && para.IgnoreFirstPage) || (p == 2 && para.IgnoreSecondPage) || (p == 3 && para.IgnoreThirdPage));

            List<IconBase> entries = new List<IconBase>();
            List<IconItem> loose = new List<IconItem>();
            for (int p = 1; p < oldCount; p++)
            {
                if (keep(p))
                {
                    continue;
                }
                foreach (IconBase icon in mListPages[p].ListIcons)
                {
                    if (icon is IconList list)
                    {
                        if (para.IgnoreFolder)
                        {
                            entries.Add(list);
                        }
                        else
                        {
                            loose.AddRange(list.Items);
                        }
                    }
                    else
                    {
                        loose.Add((IconItem)icon);
                    }
                }
            }

            Dictionary<string, FileSharingPackageInfo> user = Device != null && Device.IsConnected ? Device.InstalledApplications(ApplicationType.User, false) : null;
            SortedDictionary<string, List<IconItem>> byGenre = new SortedDictionary<string, List<IconItem>>(StringComparer.CurrentCultureIgnoreCase);
            List<IconItem> tools = new List<IconItem>();
            List<IconItem> unknown = new List<IconItem>();
            foreach (IconItem item in loose)
            {
                string genre = null;
                if (user != null && user.TryGetValue(item.BundleIdentifier, out FileSharingPackageInfo info) && info != null && !string.IsNullOrEmpty(info.Genre))
                {
                    genre = info.Genre.Trim();
                }
                if (!string.IsNullOrEmpty(genre))
                {
                    if (!byGenre.TryGetValue(genre, out List<IconItem> items))
                    {
                        byGenre[genre] = items = new List<IconItem>();
                    }
                    items.Add(item);
                }
                else if (item.AppType == ApplicationType.System)
                {
                    tools.Add(item);
                }
                else
                {
                    unknown.Add(item);
                }
            }

            foreach (KeyValuePair<string, List<IconItem>> genre in byGenre)
            {
                AddFolders(entries, genre.Key, genre.Value);
            }
            AddFolders(entries, TextTool, tools);
            Comparison<IconItem> byName = (a, b) => string.Compare(a.DisplayName, b.DisplayName, StringComparison.CurrentCultureIgnoreCase);
            if (para.AutoRangeUnknownGenre)
            {
                unknown.Sort(byName);
                entries.AddRange(unknown);
            }
            else
            {
                AddFolders(entries, TextFolder, unknown);
            }

            List<IconPage> old = new List<IconPage>(mListPages);
            mListPages.RemoveRange(1, mListPages.Count - 1);
            int capacity = PageCapacity;
            int next = 0;
            for (int p = 1; p < oldCount || next < entries.Count; p++)
            {
                if (keep(p))
                {
                    mListPages.Add(old[p]);
                    continue;
                }
                IconPage page = AddPage();
                if (p == 1 && para.SetFirstPageEmpty)
                {
                    continue;
                }
                while (next < entries.Count && page.ListIcons.Count < capacity)
                {
                    page.ListIcons.Add(entries[next++]);
                }
            }
            while (mListPages.Count > 2 && mListPages[mListPages.Count - 1].IsEmpty && !keep(mListPages.Count - 1))
            {
                mListPages.RemoveAt(mListPages.Count - 1);
            }
            UpdatePageNumber();
            return true;
        }

        /// <summary>Adds folders named name holding items (sorted by name), as many as their number needs.</summary>
        private void AddFolders(List<IconBase> entries, string name, List<IconItem> items)
        {
            items.Sort((a, b) => string.Compare(a.DisplayName, b.DisplayName, StringComparison.CurrentCultureIgnoreCase));
            int capacity = FolderCapacity;
            for (int i = 0; i < items.Count; i += capacity)
            {
                IconList folder = new IconList(new Dictionary<object, object> { { "displayName", name ?? string.Empty }, { "listType", "folder" } });
                folder.Items.AddRange(items.GetRange(i, Math.Min(capacity, items.Count - i)));
                entries.Add(folder);
            }
        }
    }
}
