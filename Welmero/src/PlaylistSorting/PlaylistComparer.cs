/*
 * Orders playlists so the master playlist comes first and the rest sort by name.
 */
#region usings
using System;
using System.Collections.Generic;
using SharePodLib.Parsers.iTunesDB;
#endregion

namespace PlaylistSorting
{
    internal class PlaylistComparer : IComparer<Playlist>
    {

        #region IComparer<Playlist> Members

        public int Compare(Playlist a, Playlist b)
        {
            // Comparing b with a reverses the bool order: if a is the master,
            // false.CompareTo(true) gives -1, so a sorts first.
            if (a.IsMaster != b.IsMaster)
                return b.IsMaster.CompareTo(a.IsMaster);
            else
                return a.Name.CompareTo(b.Name);
        }

        #endregion
    }
}
