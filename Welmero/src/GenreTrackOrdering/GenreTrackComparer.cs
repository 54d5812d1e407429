/*
 * Sorts tracks by genre, then sort artist, album, track number and title, and returns at the first
 * key that differs. Compare reads most fields through small static accessors that cast an object
 * back to Track. The constructor calls StartupHelper.Initialize before any comparison is made.
 */
using System;
using System.Runtime.CompilerServices;
using System.Collections.Generic;
using App.Startup;
using SharePodLib.Parsers.iTunesDB;

namespace GenreTrackOrdering;

  internal class GenreTrackComparer : IComparer<Track>
  {
    [MethodImpl(MethodImplOptions.NoInlining)]
    public int Compare(Track a, Track b)
    {
      string genre = a.Genre;
      // A null genre on either track is treated as empty. String.CompareTo uses the current
      // culture, so the order of genres can vary between machines.
      if (genre == null)
        genre = string.Empty;
      int compare = genre.CompareTo(b.Genre ?? string.Empty);
      if (compare != 0)
        return compare;
      object sortArtista = GenreTrackComparer.GetSortArtist((object) a);
      if (sortArtista == null)
        sortArtista = (object) string.Empty;
      // The sort artist of b is not defaulted to empty, and neither is the album of b below, so
      // when b's value is null, any value of a, even an empty one, compares as greater.
      compare = ((string) sortArtista).CompareTo(b.SortArtist);
      if (compare != 0)
        return compare;
      string albuma = a.Album;
      if (albuma == null)
        albuma = string.Empty;
      compare = albuma.CompareTo((string) GenreTrackComparer.GetAlbum((object) b));
      if (compare != 0)
        return compare;
      int trackNumbera = GenreTrackComparer.GetTrackNumber((object) a);
      // Track numbers compare as integers, so track 2 comes before track 10 on the same album,
      // where a string order would put 10 first.
      compare = trackNumbera.CompareTo(b.TrackNumber);
      if (compare != 0)
        return compare;
      string titlea = a.Title;
      if (titlea == null)
        titlea = string.Empty;
      compare = GenreTrackComparer.CompareStrings((object) titlea, GenreTrackComparer.GetTitle((object) b));
      return compare;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public GenreTrackComparer() => GenreTrackComparer.Initialize();

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object GetSortArtist(object track) => ((Track) track).SortArtist;

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object GetAlbum(object track) => ((Track) track).Album;

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static int GetTrackNumber(object track)
    {
      return ((Track) track).TrackNumber;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object GetTitle(object track) => ((Track) track).Title;

    /// <summary>
    /// Throws InvalidCastException if either argument is a non-null value that is not a string. A
    /// null second argument compares as less than any first string.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static int CompareStrings(object a, object b) => ((string) a).CompareTo((string) b);

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Initialize() => StartupHelper.Initialize();
  }
