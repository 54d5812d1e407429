/*
 * Sorts playlists with the master playlist first and the others by name.
 */
using System.Collections.Generic;
using SharePodLib.Parsers.iTunesDB;

namespace PlaylistOrdering
{
	internal class PlaylistComparer : IComparer<Playlist>
	{
		public int Compare(Playlist a, Playlist b)
		{
			if (a.IsMaster != b.IsMaster)
			{
				bool isMaster = b.IsMaster;
				// Swapped operands put the master first: when a is master, false.CompareTo(true)
				// returns -1.
				return isMaster.CompareTo(a.IsMaster);
			}
			return a.Name.CompareTo(b.Name);
		}
	}
}
