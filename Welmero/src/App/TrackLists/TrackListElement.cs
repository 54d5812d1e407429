using System;
using System.IO;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;
using SharePodLib.Parsers.iTunesSD;

namespace App.TrackLists
{
	/// <summary>
	/// Track list section, writes all tracks of the device.
	/// </summary>
	internal class TrackListElement : BaseDatabaseElement
	{
		#region Private Properties
		private int _trackCount;
		private byte[] _unknown1;
		private byte[] _unknown2;
		#endregion Private Properties

		/// <summary>
		/// The head of the iTunesSD file for the device's tracks.
		/// </summary>
		internal TrackListElement(IPod iPod)
		{
			_iPod = iPod;
			_trackCount = iPod.Tracks.Count;
			_headerSize = 18;
			_unknown1 = new byte[] { 0x01, 0x08, 0x00 };
			_unknown2 = new byte[9];
		}

		#region Private Methods

		/// <summary>
		/// Reading is not supported for this section; calling it always throws.
		/// </summary>
		internal override void Read(IPod iPod, BinaryReader reader)
		{
			throw new Exception(ResourceStrings.StringLookup.p18xvyBBA(350690));
		}

		/// <summary>
		/// Writes the track list
		/// </summary>
		/// <param name="writer"></param>
		internal override void Write(BinaryWriter writer)
		{
			// Field order is fixed: track count, unknown bytes, header size, unknown bytes, then
			// one record per track.
			writer.Write(Helpers.IntToITunesSDFormat(_trackCount));
			writer.Write(_unknown1);
			writer.Write(Helpers.IntToITunesSDFormat(_headerSize));
			writer.Write(_unknown2);

			// One record is written per track on the device, so an empty track collection writes
			// only the header.
			foreach (Track track in _iPod.Tracks)
			{
				ITunesSdElement element = new ITunesSdElement(track);
				element.Write(writer);
			}
		}

		/// <summary>
		/// Size cannot be computed here; any caller relying on it gets an exception.
		/// </summary>
		internal override int ComputeSize()
		{
			throw new Exception(ResourceStrings.StringLookup.p18xvyBBA(350780));
		}
		#endregion Private Methods
	}
}
