using System;
using System.IO;
using SharePodLib.Parsers;

namespace App.Artwork
{
	internal class SectionHeaderElement : BaseDatabaseElement
	{
		private uint _unknownProperty3;
		private uint _unknownProperty4;
		private uint _unknownProperty1;

		internal override void Read(SharePodLib.IPod ipod, BinaryReader dbReader)
		{
			base.Read(ipod, dbReader);

			_identifier = dbReader.ReadChars(4);
			_headerSize = dbReader.ReadInt32();

			// Checked before the remaining fields are read, so a chunk with the wrong tag fails
			// early.
			ValidateHeader(DatabaseStrings.chunkHeader);

			_sectionSize = dbReader.ReadInt32();
			// Read order must match the order Write uses.
			_unknownProperty1 = dbReader.ReadUInt32();
			_unknownProperty4 = dbReader.ReadUInt32();
			_unknownProperty3 = dbReader.ReadUInt32();

			ReadToHeaderEnd(dbReader);
		}


		/// <summary>
		/// Writes the element out to a usable Database
		/// </summary>
		/// <param name="writer">Writer that stores the data</param>
		internal override void Write(BinaryWriter writer)
		{
			_sectionSize = GetSectionSize();

			writer.Write(_identifier);
			writer.Write(_headerSize);
			writer.Write(_sectionSize);

			//These 3 properties must be in this order.
			writer.Write(_unknownProperty1);
			writer.Write(_unknownProperty4);
			writer.Write(_unknownProperty3);
			writer.Write(_unusedHeader);
		}

		internal override int GetSectionSize()
		{
			return _sectionSize;
		}

		public uint DataOffset
		{
			get { return _unknownProperty4; }
		}

		public uint Flags
		{
			get { return _unknownProperty3; }
		}

		/// <summary>
		/// Sets up a new header with the given values
		/// </summary>
		internal void SetHeaderValues(uint unknownProperty3, uint unknownProperty4)
		{
			_identifier = DatabaseStrings.chunkHeader.ToCharArray();
			// Needs _headerSize already set; below _requiredHeaderSize the size goes negative and
			// this throws.
			_unusedHeader = new byte[_headerSize - _requiredHeaderSize];

			// _unknownProperty1 and the section size keep their current values.
			_unknownProperty3 = unknownProperty3;
			_unknownProperty4 = unknownProperty4;
		}
	}
}
