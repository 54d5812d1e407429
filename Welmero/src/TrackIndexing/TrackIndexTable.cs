/*
 * Holds one sorted index of tracks, stored as a sort kind, a count, 40 reserved bytes and then the
 * track indices. Write puts these after the base section header. SortTracks checks the stored kind
 * against the SortKind enum, sorts the given tracks with the comparer for that kind, and rebuilds
 * the index list in the sorted order.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;
using AlbumTrackComparers;
using PodSections;
using SharePodLib;
using SharePodLib.Exceptions;
using SharePodLib.Parsers.iTunesDB;
using TitleAlbumOrdering;
using TitleComparers;
using TrackSorting;

namespace TrackIndexing;

internal class TrackIndexTable : SectionHeader
{
	private int _sortKind;

	private byte[] _reserved;

	private List<int> _trackIndices;

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Read(IPod iPod, BinaryReader reader)
	{
		_sortKind = reader.ReadInt32();
		int count = ReadInt32(reader);
		_reserved = reader.ReadBytes(40);
		_trackIndices = new List<int>();
		for (int index = 0; index < count; index++)
		{
			_trackIndices.Add(ReadInt32(reader));
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Write(BinaryWriter writer)
	{
		base.Write(writer);
		WriteInt32(writer, _sortKind);
		writer.Write(CountOf(_trackIndices));
		WriteBytes(writer, _reserved);
		foreach (int trackIndex in _trackIndices)
		{
			WriteInt32(writer, trackIndex);
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override int CalculateSize()
	{
		// The 48 bytes are the sort kind (4), the count (4) and the reserved block (40). With 3
		// indices the size is _headerSize + 48 + 12.
		return _headerSize + 48 + _trackIndices.Count * 4;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	[SpecialName]
	public bool IsValidSortKind()
	{
		// Enum.IsDefined is true only for a value named in SortKind, so any other stored kind
		// fails here.
		return IsDefinedValue(ToType(ResolveTypeHandle(33554944)), _sortKind);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public void SortTracks(List<Track> tracks)
	{
		// When this check fails, the method returns with the list unsorted and the stored indices
		// unchanged.
		if (!AppResources.StringTable.hCPoKFKsC(1736))
		{
			return;
		}
		if (!IsValidSortKind())
		{
			throw new BaseSharePodLibException(AppResources.StringTable.OGo3BI1tc(218606) + _sortKind + AppResources.StringTable.OGo3BI1tc(218640));
		}
		// A defined kind with no case below leaves the list in its current order, but the indices
		// are still rebuilt from it.
		SortKind kind = (SortKind)_sortKind;
		switch (kind)
		{
		case SortKind.Title:
			tracks.Sort(new TitleComparer());
			break;
		case SortKind.Album:
			tracks.Sort(new AlbumTrackComparer());
			break;
		case SortKind.Artist:
			tracks.Sort(new TitleAlbumComparer());
			break;
		case SortKind.Genre:
			tracks.Sort(new TrackComparer());
			break;
		}
		// tracks was sorted in place, so the caller sees the new order as well. An empty track
		// list gives an empty index list.
		_trackIndices = new List<int>();
		foreach (Track track in tracks)
		{
			_trackIndices.Add(track.GetTrackIndex());
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	[SpecialName]
	public int GetSortKind()
	{
		return _sortKind;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int ReadInt32(object reader)
	{
		return ((BinaryReader)reader).ReadInt32();
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static void WriteInt32(object writer, int value)
	{
		((BinaryWriter)writer).Write(value);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int CountOf(object list)
	{
		return ((List<int>)list).Count;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static void WriteBytes(object writer, object bytes)
	{
		((BinaryWriter)writer).Write((byte[])bytes);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static RuntimeTypeHandle ResolveTypeHandle(int token)
	{
		// The token argument is ignored, and the handle returned is always the one for SortKind.
		return typeof(SortKind).TypeHandle;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static Type ToType(RuntimeTypeHandle handle)
	{
		return System.Type.GetTypeFromHandle(handle);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static bool IsDefinedValue(Type enumType, object value)
	{
		return Enum.IsDefined(enumType, value);
	}
}
