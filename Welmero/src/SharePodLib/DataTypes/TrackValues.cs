using System;
using SharePodLib.Parsers;

namespace SharePodLib.DataTypes
{
    /// <summary>A date as the media database stores it: seconds since 1904 (Mac time).</summary>
    public class IPodDateTime
    {
        private readonly uint _timeStamp;

        public IPodDateTime(DateTime date)
        {
            _timeStamp = Helpers.GetTimeStampFromDate(date);
        }

        internal IPodDateTime(uint timeStamp)
        {
            _timeStamp = timeStamp;
        }

        public uint TimeStamp
        {
            get { return _timeStamp; }
        }

        public DateTime DateTime
        {
            get { return Helpers.GetDateTimeFromTimeStamp(_timeStamp); }
        }

        public override string ToString()
        {
            return _timeStamp == 0 ? string.Empty : DateTime.ToString();
        }
    }

    /// <summary>A rating of 0 to 5 stars; the database stores stars times 20.</summary>
    public partial class IPodRating
    {
        private readonly int _stars;

        public IPodRating(int stars)
        {
            _stars = Math.Max(0, Math.Min(5, stars));
        }

        public int StarRating
        {
            get { return _stars; }
        }

        internal byte StoredValue
        {
            get { return (byte)(_stars * 20); }
        }
    }

    /// <summary>Length of a track, kept in milliseconds.</summary>
    public class IPodTrackLength
    {
        private readonly int _milliSeconds;

        public IPodTrackLength(int milliSeconds)
        {
            _milliSeconds = milliSeconds;
        }

        public int MilliSeconds
        {
            get { return _milliSeconds; }
        }

        public int Seconds
        {
            get { return _milliSeconds / 1000; }
        }

        public override string ToString()
        {
            TimeSpan t = TimeSpan.FromMilliseconds(_milliSeconds);
            return t.Hours > 0 ? t.ToString(@"h\:mm\:ss") : t.ToString(@"m\:ss");
        }
    }

    /// <summary>Size of a track's file in bytes.</summary>
    public class IPodTrackSize
    {
        private readonly long _byteCount;

        public IPodTrackSize(long byteCount)
        {
            _byteCount = byteCount;
        }

        public long ByteCount
        {
            get { return _byteCount; }
        }

        public override string ToString()
        {
            return (_byteCount / 1048576.0).ToString("0.0") + " MB";
        }
    }
}
