/*
 * Sorts tracks by sort artist, then album, track number and title, and stops at the first key that
 * differs. Title is the last key and is reached only when the first three match. Null strings on
 * both sides are replaced by empty before comparing, so a track with a null value and one with an
 * empty value tie on that key.
 */
using System;
using System.Runtime.CompilerServices;
using System.Collections.Generic;

using App.Startup;
using SharePodLib.Parsers.iTunesDB;

namespace TitleAlbumOrdering;

  internal class TitleAlbumComparer : IComparer<Track>
  {
    [MethodImpl(MethodImplOptions.NoInlining)]
    public int Compare(Track a, Track b)
    {
      string sortArtista = a.SortArtist;
      // A null sort artist on either track becomes empty, so the comparison does not throw.
      if (sortArtista == null)
        sortArtista = string.Empty;
      int compare = sortArtista.CompareTo(b.SortArtist ?? string.Empty);
      if (compare != 0)
        return compare;
      object albuma = TitleAlbumComparer.GetAlbum((object) a);
      if (albuma == null)
        albuma = (object) string.Empty;
      // The cast is needed because GetAlbum returns object. A null album on the second track
      // compares as empty too.
      compare = ((string) albuma).CompareTo((string) TitleAlbumComparer.GetAlbum((object) b) ?? string.Empty);
      if (compare != 0)
        return compare;
      // Track numbers compare as numbers: for example, 3 against 12 returns a negative value and
      // the comparison stops here.
      int trackNumbera = a.TrackNumber;
      compare = trackNumbera.CompareTo(b.TrackNumber);
      if (compare != 0)
        return compare;
      object titlea = TitleAlbumComparer.GetTitle((object) a);
      if (titlea == null)
        titlea = (object) string.Empty;
      compare = ((string) titlea).CompareTo(b.Title ?? string.Empty);
      return compare;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public TitleAlbumComparer() => TitleAlbumComparer.Initialize();

    /// <summary>
    /// Returns object, so Compare casts the result back to string and defaults it to empty itself.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object GetAlbum(object track) => ((Track) track).Album;

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object GetTitle(object track) => ((Track) track).Title;

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Initialize() => StartupHelper.Initialize();
  }
