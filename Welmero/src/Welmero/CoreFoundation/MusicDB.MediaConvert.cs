using System;
using System.Collections.Generic;
using System.Data;

namespace Welmero.CoreFoundation
{
    public partial class MusicDB
    {
        private bool mMediaConvertReady;

        /// <summary>The converter's list (table MediaConvert), made when first used.</summary>
        private void CheckMediaConvertTable()
        {
            if (mMediaConvertReady) return;
            Execute("CREATE TABLE IF NOT EXISTS MediaConvert (InputPath TEXT PRIMARY KEY COLLATE NOCASE, DeviceId TEXT, Name TEXT, Duration REAL, OutputPath TEXT, FileSize INTEGER, Format TEXT, Status INTEGER, InsertTime TEXT)");
            mMediaConvertReady = true;
        }

        /// <summary>The videos of the converter's list, by their input file.</summary>
        public Dictionary<string, MediaConvertInfo> Get_MediaConvert()
        {
            CheckMediaConvertTable();
            Dictionary<string, MediaConvertInfo> dict = new Dictionary<string, MediaConvertInfo>(StringComparer.OrdinalIgnoreCase);
            foreach (MediaConvertInfo info in Query("SELECT InputPath, Name, Duration, OutputPath, FileSize, Format, Status FROM MediaConvert ORDER BY InsertTime", ReadMediaConvert))
                dict[info.InputPath] = info;
            return dict;
        }

        /// <summary>Adds the video to the converter's list (for the device of that id; a video listed already is written over).</summary>
        public void Insert_MediaConvert(string deviceId, MediaConvertInfo info)
        {
            CheckMediaConvertTable();
            Execute("INSERT OR REPLACE INTO MediaConvert (InputPath, DeviceId, Name, Duration, OutputPath, FileSize, Format, Status, InsertTime) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                info.InputPath, deviceId ?? string.Empty, info.Name, info.Duration, info.OutputPath, info.FileSize, info.Format, (int)info.Status, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff"));
        }

        /// <summary>Takes the video off the converter's list.</summary>
        public void Delete_MediaConvert(string inputPath)
        {
            CheckMediaConvertTable();
            Execute("DELETE FROM MediaConvert WHERE InputPath = @p0", inputPath);
        }

        /// <summary>Notes where the conversion of the video stands.</summary>
        public void SetMediaConvertStatusByPath(string inputPath, MediaConvertStatus status)
        {
            CheckMediaConvertTable();
            Execute("UPDATE MediaConvert SET Status = @p1 WHERE InputPath = @p0", inputPath, (int)status);
        }

        private static MediaConvertInfo ReadMediaConvert(IDataRecord r)
        {
            MediaConvertInfo info = new MediaConvertInfo();
            info.InputPath = r.GetString(0);
            info.Name = r.IsDBNull(1) ? string.Empty : r.GetString(1);
            info.Duration = r.IsDBNull(2) ? 0 : Convert.ToDouble(r.GetValue(2));
            info.OutputPath = r.IsDBNull(3) ? string.Empty : r.GetString(3);
            info.FileSize = r.IsDBNull(4) ? 0 : Convert.ToInt64(r.GetValue(4));
            info.Format = r.IsDBNull(5) ? string.Empty : r.GetString(5);
            info.Status = r.IsDBNull(6) ? MediaConvertStatus.Waiting : (MediaConvertStatus)Convert.ToInt32(r.GetValue(6));
            return info;
        }
    }
}
