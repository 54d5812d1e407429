using System.Diagnostics;
using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>What the other version's media screens (quameVik frmMediaBase) call on a video.</summary>
    public partial class VideoInfo
    {
        /// <summary>The length in milliseconds (Length under the media screens' name).</summary>
        public int DurationMilliseconds
        {
            get { return Length; }
            set { Length = value; }
        }

        /// <summary>Where a conversion starts in the video, in milliseconds (0: at its beginning).</summary>
        public int StartTime { get; set; }
    }

    public partial class MediaMasterTask
    {
        /// <summary>Reads what InputFile is into Info (the media screens' name for GetInfo).</summary>
        public void GetMediaInfo()
        {
            GetInfo();
        }

        /// <summary>Converts InputFile into OutputFile without a cover picture; true when made.</summary>
        public bool Convert()
        {
            return CreateVideo(false);
        }
    }

    public static partial class Common
    {
        /// <summary>
        /// Reads what a video is and takes a picture of it into imageFile (the cover the media
        /// screens give a new track); null when the file is no video that can be read.
        /// </summary>
        public static VideoInfo ConvertVideoToMp4(string videoFile, string imageFile)
        {
            if (string.IsNullOrEmpty(videoFile) || !File.Exists(videoFile))
                return null;
            VideoMaster master = new VideoMaster();
            master.Actived(videoFile);
            master.OutputImage = imageFile;
            if (!string.IsNullOrEmpty(imageFile))
                master.CoverThread();
            return master.Info;
        }
    }

    public static partial class MediaHelper
    {
        /// <summary>
        /// Ends the converter processes still running (those in ListAliveProcess) when the device
        /// whose media they were made for goes away.
        /// </summary>
        public static void ExitProcess(string deviceId)
        {
            int[] ids;
            lock (ListAliveProcess) ids = ListAliveProcess.ToArray();
            foreach (int id in ids)
            {
                try
                {
                    Process.GetProcessById(id).Kill();
                }
                catch
                {
                }
                lock (ListAliveProcess) ListAliveProcess.Remove(id);
            }
        }
    }

    public partial class Mp3Info
    {
        /// <summary>The sampling rate in Hz (the media screens' name for Sampling).</summary>
        public int SampleRate
        {
            get { return Sampling; }
            set { Sampling = value; }
        }
    }

    public static partial class Common
    {
        /// <summary>A track's length as the lists show it (m:ss).</summary>
        public static string FormatTime(SharePodLib.DataTypes.IPodTrackLength length)
        {
            return FormatTime(length == null ? 0 : length.Seconds);
        }
    }
}
