/*
 * Orders tracks for an album listing by album name, then track number, then title, going to the
 * next key only on a tie. Compare reads fields through small static helpers that cast their object
 * arguments back to Track or string. The constructor runs the start-up hook before the comparer is
 * used.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace AlbumTrackComparers;

internal partial class AlbumTrackComparer : IComparer<Track>
{
	[MethodImpl(MethodImplOptions.NoInlining)]
	public int Compare(Track x, Track y)
	{
		string album = x.Album;
		if (album == null)
		{
			// A missing album on x or y compares as empty, so it sorts before any named album.
			album = string.Empty;
		}
		int result = CompareStrings(album, GetAlbum(y) ?? string.Empty);
		if (result != 0)
		{
			return result;
		}
		int trackNumber = GetTrackNumber(x);
		// Track numbers compare as integers, so track 2 comes before track 10 on the same album,
		// though "10" sorts before "2" as text.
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
		// Title is the last tie-breaker. Tracks equal on all three keys return 0, and List.Sort
		// gives them no fixed relative order.
		return CompareStrings(title, GetTitle(y) ?? string.Empty);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public AlbumTrackComparer()
	{
		InitializeComparer(this);
	}

	/// <summary>The set-up a new comparer runs: the library's start-up hook.</summary>
	internal static void InitializeComparer(object comparer)
	{
		Bootstrap.Initializer.Run();
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetAlbum(object track)
	{
		return ((Track)track).Album;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int CompareStrings(object first, object second)
	{
		return ((string)first).CompareTo((string)second);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int GetTrackNumber(object track)
	{
		return ((Track)track).TrackNumber;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetTitle(object track)
	{
		return ((Track)track).Title;
	}
}
