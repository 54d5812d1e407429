using System.IO;
using SharePodLib;
using SharePodLib.Parsers;
using App.Playlists;
using RawChunks;
using SharePodLib.Parsers.iTunesDB.MHSD;

namespace App.Chunks
{
	/// <summary>
	/// Section with a kind, its content is read by the matching element.
	/// </summary>
	internal class ChunkElement : BaseDatabaseElement
	{
		#region Protected Properties
		protected ChunkKind kind;
		protected BaseDatabaseElement content;
		#endregion Protected Properties

		#region Public Properties
		internal int HeaderSize()
		{
			return _headerSize;
		}

		internal int SectionSize
		{
			get { return _sectionSize; }
		}

		/// <summary>
		/// Size of the whole section as read (header and content).
		/// </summary>
		internal int GetTotalSize()
		{
			return _sectionSize;
		}

		internal ChunkKind Kind
		{
			get { return kind; }
		}
		#endregion Public Properties

		#region Private Methods

		/// <summary>
		/// Reads the section header and its content
		/// </summary>
		/// <param name="iPod"></param>
		/// <param name="reader"></param>
		internal override void Read(IPod iPod, BinaryReader reader)
		{
			base.Read(iPod, reader);

			// The identifier and header size are read before validation, which checks them.
			_identifier = reader.ReadChars(4);
			_headerSize = reader.ReadInt32();

			ValidateHeader(ResourceStrings.StringLookup.p18xvyBBA(350870));

			_sectionSize = reader.ReadInt32();
			kind = (ChunkKind)reader.ReadInt32();
			// Skips any header bytes beyond the fields read, so content starts at the header end.
			ReadToHeaderEnd(reader);

			switch (kind)
			{
				case ChunkKind.Tracks:
					content = new HeaderElement(this);
					break;
				case ChunkKind.Playlists:
					content = new PlaylistListElement(this);
					break;
				case ChunkKind.Podcasts:
					content = new PlaylistListElement(this);
					break;
				case ChunkKind.Albums:
					content = new AlbumListElement(this);
					break;
				case ChunkKind.Artists:
					content = new ArtistListElement(this);
					break;
				// Unrecognised kinds are kept as raw elements so they can be written back
				// unchanged.
				default:
					content = new RawChunkElement(this);
					break;
			}

			content.Read(iPod, reader);
		}

		/// <summary>
		/// Writes the section header and its content
		/// </summary>
		/// <param name="writer"></param>
		internal override void Write(BinaryWriter writer)
		{
			// The section size is recomputed from the content so it matches what is written, not
			// the value read.
			_sectionSize = ComputeSize();

			writer.Write(_identifier);
			writer.Write(_headerSize);
			writer.Write(_sectionSize);
			writer.Write((int)kind);
			writer.Write(_unusedHeader);

			content.Write(writer);
		}

		internal override int ComputeSize()
		{
			// The size comes only from the content element, excluding this header.
			return content.ComputeSize();
		}

		public BaseDatabaseElement GetContent()
		{
			return content;
		}

		/// <summary>
		/// A new, empty section of the given kind, for a database made from scratch.
		/// </summary>
		internal static ChunkElement Create(IPod iPod, ChunkKind kind)
		{
			ChunkElement chunk = new ChunkElement();
			chunk._iPod = iPod;
			chunk.InitializeHeader(ResourceStrings.StringLookup.p18xvyBBA(350870), 96, 16);
			chunk.kind = kind;
			switch (kind)
			{
				case ChunkKind.Tracks:
					chunk.content = new HeaderElement(chunk);
					break;
				case ChunkKind.Playlists:
				case ChunkKind.Podcasts:
					chunk.content = new PlaylistListElement(chunk);
					break;
				case ChunkKind.Albums:
					chunk.content = new AlbumListElement(chunk);
					break;
				case ChunkKind.Artists:
					chunk.content = new ArtistListElement(chunk);
					break;
			}
			chunk.content._iPod = iPod;
			// The album and artist contents report the section size held here, so theirs is
			// counted from the empty list itself.
			if (chunk.content is AlbumListElement)
				chunk._sectionSize = chunk._headerSize + ((AlbumListElement)chunk.content).GetAlbums().GetSize();
			else if (chunk.content is ArtistListElement)
				chunk._sectionSize = chunk._headerSize + ((ArtistListElement)chunk.content).GetArtists().GetSize();
			else
				chunk._sectionSize = chunk.ComputeSize();
			return chunk;
		}
		#endregion Private Methods
	}
}
