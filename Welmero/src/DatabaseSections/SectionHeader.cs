/*
 * Reads and writes one fixed-layout header record: a four-character identifier, header size,
 * section size, an unnamed value and two offsets, then padding up to the header size. Write emits
 * fields in the same order Read consumes them. A new instance needs SetOffsets before Write,
 * because only SetOffsets supplies the identifier and padding buffer that Write emits.
 */
using System.Diagnostics.CodeAnalysis;
using System.IO;
using System.Runtime.CompilerServices;
using ResourceStrings;
using SharePodLib;
using SharePodLib.Parsers;

namespace DatabaseSections
{
	internal class SectionHeader : BaseDatabaseElement
	{
		private uint _secondOffset;

		private uint _firstOffset;

		/// <summary>
		/// Kept only to round-trip: Read stores it and Write writes it back; new entries write 0.
		/// </summary>
		private uint _unknownValue;

		public SectionHeader()
		{
			// A new entry: its own fields fill 24 bytes of a 124-byte header, and it has no body.
			_headerSize = 0x7C;
			_requiredHeaderSize = 24;
			_sectionSize = 0x7C;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Read(IPod ipod, BinaryReader reader)
		{
			base.Read(ipod, reader);
			this._identifier = (char[])ReadChars(reader, 4);
			this._headerSize = reader.ReadInt32();
			this.ValidateHeader(StringLookup.p18xvyBBA(351240));
			this._sectionSize = reader.ReadInt32();
			this._unknownValue = ReadUInt(reader);
			// On disk the second offset comes before the first, so the read order here must match
			// Write.
			this._secondOffset = ReadUInt(reader);
			this._firstOffset = ReadUInt(reader);
			// Consumes whatever the declared header size leaves after the 24 bytes read so far.
			this.ReadToHeaderEnd(reader);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Write(BinaryWriter writer)
		{
			// For this class the refresh returns the stored field, so a new entry writes 0x7C
			// (124).
			this._sectionSize = GetElementSize(this);
			writer.Write(this._identifier);
			writer.Write(this._headerSize);
			WriteInt(writer, this._sectionSize);
			WriteUInt(writer, this._unknownValue);
			// Writes the same four bytes as WriteUInt would.
			writer.Write(this._secondOffset);
			WriteUInt(writer, this._firstOffset);
			WriteBytes(writer, this._unusedHeader);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override int GetSectionSize()
		{
			return this._sectionSize;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public uint SecondOffset()
		{
			return this._secondOffset;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public uint FirstOffset()
		{
			return this._firstOffset;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void SetOffsets(uint firstOffset, uint secondOffset)
		{
			this._identifier = (char[])ConvertToChars(StringLookup.p18xvyBBA(351252));
			// Padding length is header minus required size: 124 - 24 = 100 zero bytes, so the
			// written header fills exactly 124 bytes.
			this._unusedHeader = new byte[this._headerSize - this._requiredHeaderSize];
			this._firstOffset = firstOffset;
			this._secondOffset = secondOffset;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ReadChars(object reader, int count)
		{
			return ((BinaryReader)reader).ReadChars(count);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static uint ReadUInt(object reader)
		{
			return ((BinaryReader)reader).ReadUInt32();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetElementSize(object element)
		{
			return ((BaseDatabaseElement)element).GetSectionSize();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteInt(object writer, int value)
		{
			((BinaryWriter)writer).Write(value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteUInt(object writer, uint value)
		{
			((BinaryWriter)writer).Write(value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteBytes(object writer, object bytes)
		{
			((BinaryWriter)writer).Write((byte[])bytes);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConvertToChars(object text)
		{
			return ((string)text).ToCharArray();
		}
	}
}
