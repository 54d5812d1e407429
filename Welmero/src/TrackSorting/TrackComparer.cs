using System;
using System.Collections.Generic;
using System.Windows.Forms;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;

namespace TrackSorting {
	/// <summary>
	/// Orders by genre, sort artist, album, track number, then title. The first non-zero result
	/// wins. A null on either side counts as empty.
	/// </summary>
	class TrackComparer: IComparer<Track> {
		public int Compare (Track a, Track b) {
			int retVal;
			
			retVal = (a.Genre ?? string.Empty).CompareTo (b.Genre ?? string.Empty);
			if (retVal == 0) {
				retVal = (a.SortArtist ?? string.Empty).CompareTo (b.SortArtist ?? string.Empty);
			}
			
			if (retVal == 0) {
				retVal = (a.Album ?? string.Empty).CompareTo (b.Album ?? string.Empty);
			}
			
			if (retVal == 0) {
				retVal = a.TrackNumber.CompareTo (b.TrackNumber);
			}

			if (retVal == 0) {
				retVal = (a.Title ?? string.Empty).CompareTo (b.Title ?? string.Empty);
			}
			
			return retVal;
		}

	}

}
