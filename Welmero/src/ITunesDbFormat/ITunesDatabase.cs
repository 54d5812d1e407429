/*
 * Reads and writes a database section whose header stays uncompressed while its body is a zlib
 * stream of header elements. Read parses the header fields, inflates the body, and loads elements
 * into _chunks until the data ends. Write serialises _chunks again, deflates them, recomputes the
 * section size and writes the header fields back in the order Read parsed them. After each
 * database write, OnDatabaseWritten builds library and location data for the same device.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Data.SQLite;
using System.Windows.Forms;

using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;
using Database.Elements;
using DeviceLibraries;

namespace ITunesDbFormat
{
	class ITunesDatabase : SharePodLib.Parsers.iTunesDB.iTunesDBRoot
	{
		private List<Track> _dirtyTracks;
		private List<Playlist> _dirtyPlaylists;

		internal override void Read(IPod iPod, BinaryReader reader)
		{
			_iPod = iPod;

			_identifier = reader.ReadChars(4);
			_headerSize = reader.ReadInt32();
			ValidateHeader(AppResources.StringTable.OGo3BI1tc(210310));
			_sectionSize = reader.ReadInt32();
			_unk1 = reader.ReadInt32();
			_versionNumber = reader.ReadInt32();
			_listContainerCount = reader.ReadInt32();
			_id = reader.ReadInt64();
			_unk2 = (byte[])reader.ReadBytes(16);
			_hashingScheme = reader.ReadInt16();
			ReadToHeaderEnd(reader);

			OnHeaderRead(reader);

			// The compressed body is the section size minus the header size; for example, a
			// 1000-byte section with a 244-byte header leaves 756 bytes.
			byte[] buff = reader.ReadBytes(_sectionSize - _headerSize);

			byte[] memOut = null;

			try
			{
				MemoryStream ms = new MemoryStream();

				// Given only a target stream, ZOutputStream inflates, so memOut receives the
				// decompressed body.
				ComponentAce.Compression.Libs.zlib.ZOutputStream os = new ComponentAce.Compression.Libs.zlib.ZOutputStream(ms);
				
				os.Write(buff, 0, (buff.Length));

				os.Close();

				memOut = (byte[])ms.ToArray();

				ms.Close();
			}
			catch (Exception e)
			{
				Welmero.CoreFoundation.Common.Log(AppResources.StringTable.OGo3BI1tc(210322) + e.Message + AppResources.StringTable.OGo3BI1tc(210366) + e.ToString());
				throw e;
			}

			BinaryReader bodyReader = new BinaryReader(new MemoryStream(memOut));

			// Elements sit back to back, so reading continues until the inflated body is fully
			// used.
			while (bodyReader.BaseStream.Position != bodyReader.BaseStream.Length)
			{
				DatabaseHeaderElement element = new DatabaseHeaderElement();
				element.Read(iPod, bodyReader);

				_chunks.Add(element);
			}

			bodyReader.Close();

			reader.Close();


			// Removing the handler before adding it keeps repeated Read calls from subscribing
			// twice, so the rebuild runs once per write.
			_iPod.ITunesDB.DatabaseWritten -= new EventHandler(OnDatabaseWritten);
			_iPod.ITunesDB.DatabaseWritten += new EventHandler(OnDatabaseWritten);
		}

		internal override void Write(BinaryWriter writer)
		{
			byte[] memOut = new byte[0];

			// Dirty tracks and playlists are gathered only when the device has a track list;
			// otherwise both lists keep their earlier contents.
			if (_iPod.Tracks != null)
			{
				_dirtyTracks = new List<Track>();
				foreach (var track in _iPod.Tracks)
				{
					if (track.IsDirty)
					{
						_dirtyTracks.Add(track);
					}
				}
				_dirtyPlaylists = new List<Playlist>();
				foreach (var playlist in _iPod.Playlists)
				{
					if (playlist.IsDirty())
					{
						_dirtyPlaylists.Add(playlist);
					}
				}
			}

			MemoryStream elementStream = new MemoryStream();
			BinaryWriter elementWriter = new BinaryWriter(elementStream);

			for (int i = 0; i < _chunks.Count; i++)
				_chunks[i].Write(elementWriter);

			MemoryStream compressedStream = new MemoryStream();

			using (var zlibStream = new ComponentAce.Compression.Libs.zlib.ZOutputStream(compressedStream, ComponentAce.Compression.Libs.zlib.zlibConst.Z_BEST_SPEED))
			{
				// GetBuffer can be longer than the written data, so only Length bytes are passed;
				// disposing flushes the final compressed block before ToArray.
				zlibStream.Write(elementStream.GetBuffer(), 0, (int)elementStream.Length);
			}
			memOut = compressedStream.ToArray();

			elementWriter.Close();

			// The section size is rebuilt from the new compressed length, matching how Read
			// derives the body length.
			_sectionSize = GetHeaderSize() + memOut.Length;

			writer.Write(_identifier);
			writer.Write(_headerSize);
			writer.Write(_sectionSize);
			writer.Write(_unk1);
			writer.Write(_versionNumber);
			writer.Write(_listContainerCount);
			writer.Write(_id);
			writer.Write(_unk2);
			writer.Write(_hashingScheme);
			writer.Write(_unusedHeader);
			writer.Write(memOut);
		}

		void OnDatabaseWritten(object sender, EventArgs e)
		{
			LibraryDatabaseWriter db = new LibraryDatabaseWriter(_iPod);
			db.Create_Library();
			db.Create_Locations();
			db.Dispose();
		}

		internal override int GetHeaderSize()
		{
			return _headerSize;
		}
	}
}
