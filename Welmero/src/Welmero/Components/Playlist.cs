using System;
using System.Collections.Generic;

namespace Welmero.Components
{
    /// <summary>A named list of files (or addresses) the player plays from.</summary>
    public partial class Playlist
    {
        private readonly List<string> mUrls = new List<string>();

        public Playlist(string name)
        {
            Name = name;
        }

        public string Name { get; private set; }

        /// <summary>The files in play order (the live list).</summary>
        public List<string> Urls
        {
            get { return mUrls; }
        }

        public int Count
        {
            get { return mUrls.Count; }
        }

        public string this[int index]
        {
            get { return mUrls[index]; }
        }

        public void Add(string url)
        {
            mUrls.Add(url);
        }

        /// <summary>Inserts at index; an index past the end appends.</summary>
        public void Insert(int index, string url)
        {
            if (index < 0 || index > mUrls.Count)
                index = mUrls.Count;
            mUrls.Insert(index, url);
        }

        /// <summary>Removes every entry of that file (compared without case).</summary>
        public void Remove(string url)
        {
            mUrls.RemoveAll(u => string.Equals(u, url, StringComparison.OrdinalIgnoreCase));
        }

        public void Clear()
        {
            mUrls.Clear();
        }

        public bool Contains(string url)
        {
            return GetIndex(url) >= 0;
        }

        /// <summary>Index of the first entry of that file (compared without case), or -1.</summary>
        public int GetIndex(string url)
        {
            return mUrls.FindIndex(u => string.Equals(u, url, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>Puts a file at an index (after a sort); an index past the end appends.</summary>
        public void SetItem(int index, string url)
        {
            if (index >= 0 && index < mUrls.Count)
                mUrls[index] = url;
            else
                mUrls.Add(url);
        }
    }
}
