/*
 * Wraps one image-format record in a section header: reading parses only the format, while writing
 * emits the header and then the format. On a new element, Create must run before Write or
 * CalculateSize, because imageFormat is otherwise unset.
 */
using System.IO;
using System.Runtime.CompilerServices;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.Artwork;

namespace Artwork
{
	class ArtworkElement : PodSections.SectionHeader
	{
		private IPodImageFormat imageFormat;

		internal override void Read(IPod iPod, BinaryReader reader)
		{
			imageFormat = new IPodImageFormat(false);
			((BaseDatabaseElement)imageFormat).Read(iPod, reader);
		}

		internal override void Write(BinaryWriter writer)
		{
			base.Write(writer);
			((BaseDatabaseElement)imageFormat).Write(writer);
		}

		internal override int CalculateSize()
		{
			// The total covers this header plus the nested format's own calculated size.
			return _headerSize + imageFormat.CalculateSize();
		}

		internal IPodImageFormat GetImageFormat()
		{
			return imageFormat;
		}

		internal void Create(IPod iPod, SupportedArtworkFormat format, byte[] imageData, string filePath, bool isPhoto)
		{
			_iPod = iPod;
			// The leftover header bytes fill the space beyond the required fields, up to
			// _headerSize.
			_unusedHeader = new byte[_headerSize - _requiredHeaderSize];
			imageFormat = new IPodImageFormat(isPhoto);
			imageFormat.SetUpNewImage(_iPod, format, imageData, filePath);
		}
	}
}
