/*
 * Reads and writes one wrapper record of a database stream: a four-character identifier, a header
 * size, a section size and an integer kind, followed by a child element whose type is picked from
 * that kind. Read parses the fixed fields, finishes the header, then builds the matching child and
 * passes the same reader to it, so the child starts where the header ends. Write emits the fields
 * in the same order, after first recomputing the section size from the child, then writes the rest
 * of the header and the child.
 */
using System;
using System.IO;
namespace Database.Elements
{
	//Generic encapsulating element, multiple elements can exist with this exact structure because it contains an actual
	//database element as a subelement.
	internal class DatabaseHeaderElement : SharePodLib.Parsers.BaseDatabaseElement
	{

		/// <summary>
		/// Integer kind read from the stream; Read uses it to choose the child type, and Write
		/// casts it back to int.
		/// </summary>
		protected u.ProgressCallback sectionKind; //Type of database element

		//Sub database object which this element encapsulates.
		protected SharePodLib.Parsers.BaseDatabaseElement childElement;

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
[System.Runtime.CompilerServices.SpecialName]		internal int HeaderSize()
		{
			return this._headerSize;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
[System.Runtime.CompilerServices.SpecialName]		internal int SectionSize()
		{
			return this._sectionSize;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
[System.Runtime.CompilerServices.SpecialName]		internal u.ProgressCallback GetSectionKind()
		{
			return this.sectionKind;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal override void Read(SharePodLib.IPod iPod, System.IO.BinaryReader reader)
		{
			// When this check fails nothing is read, not even by base.Read, so the reader position
			// and all fields are left unchanged.
			if (!AppResources.StringTable.hCPoKFKsC(1700))
			{
				return;
			}

			base.Read(iPod, reader);
			this._identifier = (char[])ReadChars(reader, 4);
			this._headerSize = reader.ReadInt32();

			this.ValidateHeader(AppResources.StringTable.OGo3BI1tc(217920));
			this._sectionSize = ReadInt(reader);

			u.ProgressCallback kind = default(u.ProgressCallback);
			// HasNextSection always returns true, so the kind is always read and kind never keeps
			// its default value.
			if (HasNextSection())
			{
				this.sectionKind = (u.ProgressCallback)reader.ReadInt32();
				this.ReadToHeaderEnd(reader);
				kind = this.sectionKind;
			}

			// Kinds 1 to 4 map to specific elements; any other value, such as 0 or 7, falls to the
			// track header element. Each child receives this wrapper as its parent.
			switch ((int)kind)
			{
				case 1:
					this.childElement = new af.HeaderBodyElement(this);
					break;
				case 2:
					this.childElement = new OrderedPlaylistListing.OrderedPlaylistRecord(this);
					break;
				case 3:
					this.childElement = new ITunesDb.Playlists.PlaylistElement(this);
					break;
				case 4:
					this.childElement = new PodDatabase.Payloads.RawDataElement(this);
					break;
				default:
					this.childElement = new App.Sync.Tracks.TrackHeaderElement(this);
					break;
			}

			// The child reads from where the header reading stopped, so it consumes the bytes that
			// follow this header.
			ReadChildElement(this.childElement, iPod, reader);
		}


		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal override void Write(System.IO.BinaryWriter writer)
		{
			// ShouldSkipHeaderWrite always returns false, so every write replaces the stored
			// section size with the child's current size and picks up any changes made since
			// reading.
			if (!ShouldSkipHeaderWrite())
			{
				this._sectionSize = GetSize();
			}

			// Fields are written in the same order Read consumes them: identifier, header size,
			// section size, then kind.
			writer.Write(this._identifier);
			writer.Write(this._headerSize);
			writer.Write(this._sectionSize);
			WriteInt(writer, (int)this.sectionKind);

			if (HasNextSection())
			{
				// The rest of the header is written back from _unusedHeader before the child, so
				// the child's bytes follow the header as they did when read.
				writer.Write(this._unusedHeader);
				WriteChildElement(this.childElement, writer);
			}
		}




		/// <summary>
		/// The size reported for this wrapper comes entirely from its child; Write stores this
		/// value as the section size.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal override int GetSize()
		{
			return this.childElement.GetSize();
		}


		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
public SharePodLib.Parsers.BaseDatabaseElement GetChildElement()
		{
			return this.childElement;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal static bool HasNextSection()
		{
			return true;
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal static bool ShouldSkipHeaderWrite()
		{
			return false;
		}

		/// <summary>
		/// These helpers take object arguments and cast them back to BinaryReader, BinaryWriter,
		/// IPod or BaseDatabaseElement; passing any other type throws InvalidCastException.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal static object ReadChars(object reader, int count)
		{
			return ((BinaryReader)reader).ReadChars(count);
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal static int ReadInt(object reader)
		{
			return ((BinaryReader)reader).ReadInt32();
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal static void ReadChildElement(object element, object iPod, object reader)
		{
			((SharePodLib.Parsers.BaseDatabaseElement)element).Read((SharePodLib.IPod)iPod, (BinaryReader)reader);
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal static void WriteInt(object writer, int value)
		{
			((BinaryWriter)writer).Write(value);
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
internal static void WriteChildElement(object element, object writer)
		{
			((SharePodLib.Parsers.BaseDatabaseElement)element).Write((BinaryWriter)writer);
		}
	}
}
