/*
 * Reads and writes a zlib-compressed root section of an iTunes-style database. Read parses the
 * fixed header fields, inflates the remaining section bytes and splits them into chunk elements
 * until the inflated data ends, then subscribes to the database's DatabaseWritten event. Write
 * first records the dirty tracks and playlists, then serializes the chunks, deflates them,
 * recomputes the section size and writes the header followed by the compressed payload. Once the
 * database is written, the handler either uploads it through a sync session or rebuilds library
 * and location data, depending on the device version.
 */
using System;
using SharePodLib.Parsers;
using SharePodLib;
using System.IO;
using ComponentAce.Compression.Libs.zlib;
using System.Collections.Generic;
using SharePodLib.Parsers.iTunesDB;
using Welmero.CoreFoundation;
using Welmero.Device;
using IPodSync;
using DeviceLibraries;
using App.Chunks;
using ResourceStrings;
namespace ITunesDbFormat
{
	
	internal class ITunesDbRootSection : iTunesDBRoot
	{
		/// <summary>
		/// Filled by Write with the tracks whose IsDirty is set; rebuilt on each Write and left as
		/// it was when the device has no track list.
		/// </summary>
		private List<Track> _dirtyTracks;
		private List<Playlist> _flaggedPlaylists;
		
		#region Constructors
		
		public ITunesDbRootSection()
		{
		}
		#endregion
		
		#region Methods
		
		internal override void Read(IPod iPod, BinaryReader reader)
		{
			_iPod = iPod;
			_identifier = reader.ReadChars(4);
			_headerSize = reader.ReadInt32();
			ValidateHeader(StringLookup.p18xvyBBA(339282));
			_sectionSize = reader.ReadInt32();
			_unk1 = reader.ReadInt32();
			_versionNumber = reader.ReadInt32();
			_listContainerCount = reader.ReadInt32();
			_id = reader.ReadInt64();
			_unk2 = reader.ReadBytes(16);
			_hashingScheme = reader.ReadInt16();
			ReadToHeaderEnd(reader);

			// Everything after the header, up to the section size, is the zlib payload; for
			// example, a section size of 5000 and a header size of 244 reads 4756 bytes.
			byte[] compressedData = reader.ReadBytes(_sectionSize - _headerSize);

			byte[] decompressedData = null;
			Common.Log("Decompressing database...");
			try
			{
				MemoryStream output = new MemoryStream();
				// Built without a compression level, this zlib stream inflates what is written to
				// it; Close flushes the remaining output before ToArray is called.
				ZOutputStream inflater = new ZOutputStream(output);
				inflater.Write(compressedData, 0, compressedData.Length);
				inflater.Close();
				decompressedData = output.ToArray();
				output.Close();
			}
			catch (Exception ex)
			{
				Common.Log("Error: cannot decompress database.\r\n" + ex.Message + "\r\n" + ex.ToString());
				throw ex;
			}
			Common.Log("Database decompressed");
			BinaryReader chunkReader = new BinaryReader(new MemoryStream(decompressedData));

			// Chunks are read back to back until the inflated buffer is used up, so each chunk's
			// Read must consume exactly its own bytes.
			while (chunkReader.BaseStream.Position != chunkReader.BaseStream.Length)
			{
				ChunkElement chunk = new ChunkElement();
				chunk.Read(iPod, chunkReader);
				_chunks.Add(chunk);
			}

			chunkReader.Close();
			reader.Close();
			// Removing the handler before adding it keeps repeated Read calls from registering it
			// more than once.
			_iPod.ITunesDB.DatabaseWritten -= new EventHandler(OnDatabaseWritten);
			_iPod.ITunesDB.DatabaseWritten += new EventHandler(OnDatabaseWritten);
		}
		
		internal override void Write(BinaryWriter writer)
		{
			if (_iPod.Tracks != null)
			{
				_dirtyTracks = new List<Track>();
				foreach (Track track in _iPod.Tracks)
				{
					if (track.IsDirty)
					{
						_dirtyTracks.Add(track);
					}
				}

				_flaggedPlaylists = new List<Playlist>();
				foreach (Playlist playlist in _iPod.Playlists)
				{
					if (playlist.IsDirty())
					{
						_flaggedPlaylists.Add(playlist);
					}
				}
			}

			byte[] compressedData;
			MemoryStream buffer = new MemoryStream();
			BinaryWriter bufferWriter = new BinaryWriter(buffer);
			for (int index = 0; index < _chunks.Count; index++)
			{
				_chunks[index].Write(bufferWriter);
			}

			using (MemoryStream output = new MemoryStream())
			{
				using (ZOutputStream deflater = new ZOutputStream(output, 1))
				{
					// GetBuffer returns the whole backing array, so the length is limited to
					// buffer.Length to leave out unused capacity.
					deflater.Write(buffer.GetBuffer(), 0, (int)buffer.Length);
				}
				compressedData = output.ToArray();
			}
			bufferWriter.Close();

			// The section size counts the header plus the compressed payload, which matches how
			// Read works out the payload length.
			_sectionSize = GetHeaderSize() + compressedData.Length;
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
			writer.Write(compressedData);
		}
		
		private void OnDatabaseWritten(object sender, EventArgs e)
		{
			// The cast expects the file system to be an iPhoneDevice; any other type throws an
			// InvalidCastException here.
			if (((iPhoneDevice)_iPod.FileSystem).VersionNumber >= 500)
			{
				PodSyncSession session = new PodSyncSession(_iPod);
				session.UploadDatabase();
				return;
			}

			LibraryDatabaseWriter libraryWriter = new LibraryDatabaseWriter(_iPod);
			libraryWriter.Create_Library();
			libraryWriter.Create_Locations();
			libraryWriter.Dispose();
		}
		
		internal override int GetHeaderSize()
		{
			return _headerSize;
		}
		
		#endregion
		
	}
	
}
