/*
 * Reads one chunk header, picks a record type by the header's id, hands the header to that record
 * and lets it read the rest from the same reader.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Parsers.iTunesDB;
using SharePodLib.Parsers;

namespace App.Elements
{
	class ElementFactory 
	{	
		public static App.Chunks.ChunkHeader ReadChunk(IPod iPod, BinaryReader reader)
		{
			App.Chunks.ChunkHeader header;
			App.Chunks.ChunkHeader record;
			
			header = new App.Chunks.ChunkHeader();
            header.Read(iPod, reader);
			// Ids 100 and 52 get their own types, the listed ids share the text type, and any
			// other id falls back to a raw block.
			switch (header.GetChunkId())
			{
				case 100:
					record = new BlobRecords.BlobRecord();
					break;
				case 52:
					record = new TrackIndexElements.TrackIndexBlock();
					break;
				case 0:
				case 1:
				case 2:
				case 3:
				case 4:
				case 5:
				case 6:
				case 8:
				case 12:
				case 14:
				case 22:
				case 23:
				case 200:
				case 201:
				case 202:
				case 203:
				case 204:
				case 205:
				case 206:
				case 300:
				case 301:
				case 302:
				case 303:
				case 304:
				case 305:
				case 306:
					record = new PodRecords.TextRecord();
					break;
				default:
					record = new Blocks.RawBlock();
					break;
			}
			// The header is set before Read, so the record already holds it while reading what
			// follows.
			record.SetHeader(header);
			record.Read(iPod, reader);
			return record;
		}								
	}
}
