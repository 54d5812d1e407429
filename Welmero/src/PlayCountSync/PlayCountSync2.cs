/*
 * Merges per-track play records into a music database and then deletes the device's play counts
 * plist. Records are matched to tracks by position, so nothing happens unless the two counts are
 * equal. A record with a positive play count adds to the track's count, for example 5 plus 3 gives
 * 8, and sets the last-played date from the record's timestamp. A score that differs from the star
 * rating replaces the rating.
 */
using System;
using Welmero.Device;
using System.Windows.Forms;
using PlayCountSync;
using SharePodLib;
using TimestampRecords;
using SharePodLib.Parsers.iTunesDB.MHSD;
using SharePodLib.DataTypes;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;

namespace PlayCountSync {
    class PlayCountSync2 {
        TrackRecordList trackRecords;
        MusicDatabase database;

        public void SyncPlayCounts() {
            if (!ResourceStrings.StringLookup.dnh(3576)){
                return;
            }
            if (trackRecords == null){
                return;
            }
            if (trackRecords.RecordCount() != database.Tracks.Count){
                return;
            }

            int index = 0;
            foreach (TimestampedRecord record in trackRecords.GetRecords()){
                Track track = database.Tracks[index];

                if (record.GetPlayCount() > 0){
                    track.PlayCount += (uint)record.GetPlayCount();
                    track.DateLastPlayed = new IPodDateTime(record.Timestamp());
                }

                if (track.Rating.StarRating != record.Score()){
                    track.Rating = new IPodRating(record.Score());
                }
                index++;
            }

            // The file system is cast to iPhoneDevice, so any other file system type throws
            // InvalidCastException here, after the track changes are already made.
            string path = ((iPhoneDevice)database.iPod.FileSystem).iPath.iTunesPlayCountsPlist;
            ((iPhoneDevice)database.iPod.FileSystem).DeleteFile(database.iPod.MobileAfcHandle, path);
        }
    }
}
