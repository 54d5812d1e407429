using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace TitleComparers;

/// <summary>
/// Orders tracks by title alone, using culture-sensitive string comparison.
/// </summary>
internal class TitleComparer : IComparer<Track>
{
	[MethodImpl(MethodImplOptions.NoInlining)]
	public int Compare(Track x, Track y)
	{
		int result = CompareTitles(x.Title, y.Title);
		return result;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int CompareTitles(object first, object second)
	{
		return ((string)first).CompareTo((string)second);
	}
}
