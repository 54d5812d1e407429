/*
 * Orders tracks by title alone using String.CompareTo, which compares under the current culture;
 * album, artist and track number play no part.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace TitleComparers;

internal class TitleComparer : IComparer<Track>
{
	[MethodImpl(MethodImplOptions.NoInlining)]
	public int Compare(Track x, Track y)
	{
		return CompareTitles(x.Title, y.Title);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int CompareTitles(object first, object second)
	{
		return ((string)first).CompareTo((string)second);
	}
}
