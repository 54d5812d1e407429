using System.Drawing;

namespace Welmero.AppUnion
{
    /// <summary>
    /// The piece of a song the ringtone maker works on (times in milliseconds): its length, its
    /// start and end, the selected span to keep, its loudness curve, and where it begins in the
    /// source file. Each cut is kept as one of these for undo.
    /// </summary>
    internal class MusicFragment
    {
        public int MusicLength { get; set; }

        public int StartTime { get; set; }

        public int EndTime { get; set; }

        public int CutStartTime { get; set; }

        public int CutEndTime { get; set; }

        public PointF[] CurvePoints { get; set; }

        /// <summary>Where the fragment's time 0 lies in the source file.</summary>
        public int MusicPalyStartTime { get; set; }
    }
}
