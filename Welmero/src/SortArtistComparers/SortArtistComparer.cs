/*
 * Orders tracks by sort-artist, then album, then track number, then title, going to the next key
 * only on a tie. A missing sort-artist, a missing album and a missing title on x compare as empty.
 * A string-table check at the start can make every pair compare as equal.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace SortArtistComparers;

internal partial class SortArtistComparer : IComparer<Track>
{
	[MethodImpl(MethodImplOptions.NoInlining)]
	public int Compare(Track x, Track y)
	{
		// When this check holds, Compare returns 0 for every pair, so List.Sort leaves the tracks
		// in no defined order.
		if (AppResources.StringTable.hCPoKFKsC(1740))
		{
			return 0;
		}
		object artist = GetSortArtist(x);
		if (artist == null)
		{
			artist = string.Empty;
		}
		int result = ((string)artist).CompareTo((string)GetSortArtist(y) ?? string.Empty);
		if (result != 0)
		{
			return result;
		}
		string album = x.Album;
		if (album == null)
		{
			album = string.Empty;
		}
		result = album.CompareTo((string)GetAlbum(y) ?? string.Empty);
		if (result != 0)
		{
			return result;
		}
		int trackNumber = x.TrackNumber;
		result = trackNumber.CompareTo(GetTrackNumber(y));
		if (result != 0)
		{
			return result;
		}
		string title = x.Title;
		if (title == null)
		{
			title = string.Empty;
		}
		// y's title is passed without the empty fallback. String.CompareTo ranks null below every
		// string, including the empty one.
		return CompareStrings(title, y.Title);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public SortArtistComparer()
	{
		InitializeComparer(this);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetSortArtist(object track)
	{
		return ((Track)track).SortArtist;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetAlbum(object track)
	{
		return ((Track)track).Album;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int GetTrackNumber(object track)
	{
		return ((Track)track).TrackNumber;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int CompareStrings(object first, object second)
	{
		return ((string)first).CompareTo((string)second);
	}
}
