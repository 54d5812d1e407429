/*
 * Sorts iPod database tracks by album, then track number, then title, so it can be passed wherever
 * an IComparer<Track> is needed. Each key is compared only when all earlier keys are equal.
 */
using System;
using System.Runtime.CompilerServices;
using System.Collections.Generic;

using App.Startup;
using SharePodLib.Parsers.iTunesDB;

namespace AlbumTrackOrdering;

  internal class AlbumTrackComparer : IComparer<Track>
  {
    [MethodImpl(MethodImplOptions.NoInlining)]
    public int Compare(Track a, Track b)
    {
      object album = AlbumTrackComparer.GetAlbum((object) a);
      if (album == null)
        album = (object) string.Empty;
      // Only the first track's album is replaced with empty, so when b has a null album, any album
      // of a, even an empty one, compares as greater.
      int compare = ((string) album).CompareTo(b.Album);
      if (compare != 0)
        return compare;
      int trackNumbera = a.TrackNumber;
      compare = trackNumbera.CompareTo(b.TrackNumber);
      if (compare != 0)
        return compare;
      string titlea = a.Title;
      if (titlea == null)
        titlea = string.Empty;
      compare = titlea.CompareTo(b.Title);
      return compare;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public AlbumTrackComparer() => StartupHelper.Initialize();

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object GetAlbum(object track) => ((Track) track).Album;
  }
