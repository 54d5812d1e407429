/*
 * Wraps a playlist list as a database element. Read hands the stream first to the base element and
 * then to a new PlaylistList, Write passes the writer straight to the playlists, and GetSize adds
 * the header size to theirs.
 */
using System.IO;
using System.Runtime.CompilerServices;
using Database.Elements;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;

namespace PlaylistListing;

internal class PlaylistListRecord : BaseDatabaseElement
{
	private DatabaseHeaderElement _header;

	private PlaylistList _playlists;

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Read(IPod iPod, BinaryReader reader)
	{
		base.Read(iPod, reader);
		_playlists = new PlaylistList();
		_playlists.Read(iPod, reader);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Write(BinaryWriter writer)
	{
		_playlists.Write(writer);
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
}
