/*
 * Wraps a playlist list as a database record. Read lets the base element consume its part of the
 * stream, then parses the playlists from where the reader stopped. Write emits only the playlists,
 * and GetSize adds the header size to theirs.
 */
using System.IO;
using System.Runtime.CompilerServices;
using Database.Elements;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;

namespace OrderedPlaylistListing;

internal class OrderedPlaylistRecord : BaseDatabaseElement
{
	private DatabaseHeaderElement _header;

	private PlaylistList _playlists;

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Read(IPod iPod, BinaryReader reader)
	{
		base.Read(iPod, reader);
		// A new list is made on each Read, so reading again replaces the earlier playlists instead
		// of merging with them.
		_playlists = new PlaylistList();
		_playlists.Read(iPod, reader);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Write(BinaryWriter writer)
	{
		WriteElement(_playlists, writer);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override int GetSize()
	{
		return _header.HeaderSize() + _playlists.GetSize();
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal PlaylistList GetPlaylists()
	{
		return _playlists;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static void WriteElement(object element, object writer)
	{
		((BaseDatabaseElement)element).Write((BinaryWriter)writer);
	}
}
