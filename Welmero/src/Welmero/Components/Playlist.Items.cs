using System.Collections.Generic;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    public partial class Playlist
    {
        /// <summary>Another name of <see cref="Urls"/>: the files in play order.</summary>
        public List<string> Items
        {
            get { return Urls; }
        }

        /// <summary>
        /// A list row tells the list its song (the info, or else the file): a song the list does
        /// not hold yet is added, so the player can play every row it shows.
        /// </summary>
        public void HandlePlayStateChanged(MusicInfo info, object file)
        {
            string url = info != null && !string.IsNullOrEmpty(info.FilePath) ? info.FilePath : System.Convert.ToString(file);
            if (!string.IsNullOrEmpty(url) && !Contains(url))
                Add(url);
        }
    }
}
