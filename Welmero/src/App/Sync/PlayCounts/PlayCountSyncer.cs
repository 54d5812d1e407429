/*
 * Merges per-track play records into the music database's tracks by position, then deletes the
 * play-counts plist on the device.
 */
using System;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;
using SharePodLib.DataTypes;
using SharePodLib.Entries;
using PodDatabase.Records;
using Welmero.Device;

namespace App.Sync.PlayCounts
{
    internal class PlayCountSyncer
    {
        private ItemListElement playCounts;
        private MusicDatabase database;

        internal PlayCountSyncer(MusicDatabase database, ItemListElement playCounts)
        {
            this.database = database;
            this.playCounts = playCounts;
        }

        public void SyncPlayCounts()
        {
            if (playCounts == null)
                return;
            // Records pair with tracks by index, so a count mismatch skips everything, including
            // the deletion.
            if (playCounts.ItemCount() != database.Tracks.Count)
                return;

            int i = 0;
            foreach (TimestampedRecord play in playCounts.GetItems())
            {
                Track track = this.database.Tracks[i];
                // Recorded plays add to the stored count, so 3 plus 2 gives 5, and the record's
                // timestamp becomes DateLastPlayed.
                if (play.GetPlayCount() > 0)
                {
                    track.PlayCount = track.PlayCount + play.GetPlayCount();
                    track.DateLastPlayed = new IPodDateTime(play.GetTimestamp());
                }

                // The rating is replaced only when its star value differs from GetLengthSeconds.
                if (track.Rating.StarRating != play.GetLengthSeconds())
                    track.Rating = new IPodRating(play.GetLengthSeconds());
                i = i + 1;
            }

            // The cast throws InvalidCastException unless FileSystem is an iPhoneDevice.
            string root = (string)database.iPod.FileSystem.iPath.iTunesPlayCountsPlist;
            ((iPhoneDevice)database.iPod.FileSystem).DeleteFile(database.iPod.MobileAfcHandle, root);
        }
    }
}
