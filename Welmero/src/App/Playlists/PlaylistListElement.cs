/*
 * Wraps a playlist list as a database element sized by its chunk header plus the list.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Parsers.iTunesDB;

namespace App.Playlists
{
	internal class PlaylistListElement : SharePodLib.Parsers.BaseDatabaseElement
	{
        App.Chunks.ChunkElement header;
		PlaylistList playlistList;
		internal PlaylistListElement(App.Chunks.ChunkElement header)
		{
			this.header = header;
			this.playlistList = new PlaylistList();
		}
		internal override void Read(IPod a, BinaryReader b)
		{
			base.Read(a, b);
			// Each Read starts from a new list rather than the one the constructor made.
			playlistList = new PlaylistList();
			playlistList.Read(a, b);
		}
		internal override void Write(BinaryWriter a)
		{
			// Only the list is written here, though GetSize also counts the header.
			playlistList.Write(a);
		}
		internal override int GetSize()
		{
			return this.header.HeaderSize() + playlistList.GetSize();
		}
		internal PlaylistList GetPlaylistList()
		{
			return this.playlistList;
		}
    }
}
