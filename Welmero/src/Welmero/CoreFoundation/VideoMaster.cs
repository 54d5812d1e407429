using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;

namespace Welmero.CoreFoundation
{
    /// <summary>What VideoMaster learned of a video: its length, picture size and sound.</summary>
    public partial class VideoInfo
    {
        /// <summary>Length in milliseconds.</summary>
        public int Length { get; set; }

        /// <summary>Length in seconds.</summary>
        public double Duration
        {
            get { return Length / 1000.0; }
        }

        public int Width { get; set; }
        public int Height { get; set; }
        public int SampleRate { get; set; }

        /// <summary>Kilobits a second.</summary>
        public int Bitrate { get; set; }
    }

    /// <summary>
    /// Makes a video fit for the phone (MPEG-4, at most 640 x 480) and takes a picture of it,
    /// with the video tool of the video plugin (MediaHelper.ffmpeg). Without the tool it still
    /// reads the length and picture size of MPEG-4 / QuickTime files from their headers, and
    /// converting is refused.
    /// </summary>
    public class VideoMaster
    {
        public event EventHandler<ConvertProgressArgs> ConvertProgress;

        private Process mProcess;

        public VideoMaster()
        {
            Info = new VideoInfo();
        }

        public string InputFile { get; set; }
        public string OutputFile { get; set; }
        public string OutputImage { get; set; }

        /// <summary>Set to stop a conversion that runs.</summary>
        public bool Cancel { get; set; }

        public VideoInfo Info { get; private set; }

        /// <summary>The video being converted.</summary>
        public string CurrentTrack
        {
            get { return InputFile; }
        }

        /// <summary>Takes up a video: remembers it and reads what it is.</summary>
        public void Actived(string file)
        {
            InputFile = file;
            Cancel = false;
            Info = Probe(file);
        }

        /// <summary>Converts InputFile into OutputFile (and a picture into OutputImage); waits until done.</summary>
        public bool ConvertThread()
        {
            if (!CanRun() || string.IsNullOrEmpty(OutputFile))
                return false;
            if (Info.Length == 0)
                Info = Probe(InputFile);
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(OutputFile)));
            string args = string.Format(CultureInfo.InvariantCulture,
                "-y -i \"{0}\" -vcodec mpeg4 -b:v 1200k -vf \"scale='min(640,iw)':-2\" -acodec aac -strict experimental -ab 128k -ar 44100 \"{1}\"", InputFile, OutputFile);
            bool ok = Run(args, true);
            if (ok && !string.IsNullOrEmpty(OutputImage))
                CoverThread();
            return ok && !Cancel && File.Exists(OutputFile);
        }

        /// <summary>Takes a picture of the video (its first second) into OutputImage.</summary>
        public bool CoverThread()
        {
            if (Info.Length == 0 && File.Exists(InputFile ?? ""))
                Info = Probe(InputFile);
            if (!CanRun() || string.IsNullOrEmpty(OutputImage))
                return false;
            string args = string.Format(CultureInfo.InvariantCulture, "-y -ss 1 -i \"{0}\" -vframes 1 -f image2 \"{1}\"", InputFile, OutputImage);
            return Run(args, false) && File.Exists(OutputImage);
        }

        private bool CanRun()
        {
            return File.Exists(InputFile ?? "") && File.Exists(MediaHelper.ffmpeg);
        }

        private bool Run(string args, bool report)
        {
            ProcessStartInfo start = new ProcessStartInfo(MediaHelper.ffmpeg, args);
            start.UseShellExecute = false;
            start.CreateNoWindow = true;
            start.RedirectStandardError = true;
            try
            {
                using (mProcess = Process.Start(start))
                {
                    lock (MediaHelper.ListAliveProcess) MediaHelper.ListAliveProcess.Add(mProcess.Id);
                    string line;
                    while ((line = mProcess.StandardError.ReadLine()) != null)
                    {
                        if (Cancel)
                        {
                            try { mProcess.Kill(); } catch (InvalidOperationException) { }
                            break;
                        }
                        Match time = Regex.Match(line, @"time=(\d+):(\d+):(\d+(\.\d+)?)");
                        if (report && time.Success && Info.Length > 0 && ConvertProgress != null)
                        {
                            double done = Seconds(time);
                            int percent = (int)Math.Min(99, done * 100000 / Info.Length);
                            ConvertProgress(this, new ConvertProgressArgs(ConvertMediaType.VIDEO, InputFile, OutputFile, percent, Math.Max(0, Info.Duration - done)));
                        }
                    }
                    mProcess.WaitForExit();
                    lock (MediaHelper.ListAliveProcess) MediaHelper.ListAliveProcess.Remove(mProcess.Id);
                    bool ok = !Cancel && mProcess.ExitCode == 0;
                    if (ok && report && ConvertProgress != null)
                        ConvertProgress(this, new ConvertProgressArgs(ConvertMediaType.VIDEO, InputFile, OutputFile, 100, 0));
                    return ok;
                }
            }
            catch (Exception ex)
            {
                Common.Log("VideoMaster: " + ex.Message);
                return false;
            }
            finally
            {
                mProcess = null;
            }
        }

        private static double Seconds(Match m)
        {
            return int.Parse(m.Groups[1].Value) * 3600 + int.Parse(m.Groups[2].Value) * 60 + double.Parse(m.Groups[3].Value, CultureInfo.InvariantCulture);
        }

        /// <summary>What a video is: from the video tool when there is one, else from the MPEG-4 headers.</summary>
        private static VideoInfo Probe(string file)
        {
            VideoInfo info = new VideoInfo();
            if (!File.Exists(file ?? ""))
                return info;
            if (File.Exists(MediaHelper.ffmpeg))
            {
                try
                {
                    ProcessStartInfo start = new ProcessStartInfo(MediaHelper.ffmpeg, "-i \"" + file + "\"");
                    start.UseShellExecute = false;
                    start.CreateNoWindow = true;
                    start.RedirectStandardError = true;
                    using (Process p = Process.Start(start))
                    {
                        string text = p.StandardError.ReadToEnd();
                        p.WaitForExit();
                        Match d = Regex.Match(text, @"Duration: (\d+):(\d+):(\d+(\.\d+)?)");
                        if (d.Success) info.Length = (int)(Seconds(d) * 1000);
                        Match size = Regex.Match(text, @"Video: .*?, (\d{2,5})x(\d{2,5})");
                        if (size.Success)
                        {
                            info.Width = int.Parse(size.Groups[1].Value);
                            info.Height = int.Parse(size.Groups[2].Value);
                        }
                        Match rate = Regex.Match(text, @"Audio: .*?, (\d+) Hz");
                        if (rate.Success) info.SampleRate = int.Parse(rate.Groups[1].Value);
                        Match bits = Regex.Match(text, @"bitrate: (\d+) kb/s");
                        if (bits.Success) info.Bitrate = int.Parse(bits.Groups[1].Value);
                        return info;
                    }
                }
                catch (Exception ex)
                {
                    Common.Log("VideoMaster: " + ex.Message);
                }
            }
            ReadMp4Headers(file, info);
            return info;
        }

        /// <summary>Length (mvhd), picture size (tkhd of the video track) and sample rate (mdhd of the sound track) of an MPEG-4 / QuickTime file.</summary>
        private static void ReadMp4Headers(string file, VideoInfo info)
        {
            try
            {
                using (BinaryReader reader = new BinaryReader(File.OpenRead(file)))
                {
                    ReadBoxes(reader, reader.BaseStream.Length, info);
                }
                if (info.Length > 0)
                    info.Bitrate = (int)(new FileInfo(file).Length * 8 / info.Length);
            }
            catch (Exception)
            {
            }
        }

        private static void ReadBoxes(BinaryReader reader, long end, VideoInfo info)
        {
            Stream s = reader.BaseStream;
            while (s.Position + 8 <= end)
            {
                long start = s.Position;
                long size = ReadUInt32(reader);
                string type = Encoding.ASCII.GetString(reader.ReadBytes(4));
                if (size == 1)
                    size = (long)ReadUInt64(reader);
                else if (size == 0)
                    size = end - start;
                if (size < 8 || start + size > end)
                    return;
                switch (type)
                {
                    case "moov":
                    case "trak":
                    case "mdia":
                        ReadBoxes(reader, start + size, info);
                        break;
                    case "mvhd":
                    {
                        int version = reader.ReadByte();
                        reader.ReadBytes(3);
                        reader.ReadBytes(version == 1 ? 16 : 8);
                        uint scale = ReadUInt32(reader);
                        ulong duration = version == 1 ? ReadUInt64(reader) : ReadUInt32(reader);
                        if (scale > 0)
                            info.Length = (int)(duration * 1000 / scale);
                        break;
                    }
                    case "tkhd":
                    {
                        int version = reader.ReadByte();
                        reader.ReadBytes(3);
                        reader.ReadBytes(version == 1 ? 32 : 20);
                        reader.ReadBytes(52);
                        int width = (int)(ReadUInt32(reader) >> 16);
                        int height = (int)(ReadUInt32(reader) >> 16);
                        if (width > 0 && height > 0)
                        {
                            info.Width = width;
                            info.Height = height;
                        }
                        break;
                    }
                    case "mdhd":
                    {
                        int version = reader.ReadByte();
                        reader.ReadBytes(3);
                        reader.ReadBytes(version == 1 ? 16 : 8);
                        uint scale = ReadUInt32(reader);
                        // A sound track counts its time in samples: its time scale is its sample rate.
                        if (Array.IndexOf(AudioRates, scale) >= 0 && info.SampleRate == 0)
                            info.SampleRate = (int)scale;
                        break;
                    }
                }
                s.Position = start + size;
            }
        }

        private static readonly uint[] AudioRates = { 8000, 11025, 12000, 16000, 22050, 24000, 32000, 44100, 48000 };

        private static uint ReadUInt32(BinaryReader reader)
        {
            byte[] b = reader.ReadBytes(4);
            return (uint)(b[0] << 24 | b[1] << 16 | b[2] << 8 | b[3]);
        }

        private static ulong ReadUInt64(BinaryReader reader)
        {
            return ((ulong)ReadUInt32(reader) << 32) | ReadUInt32(reader);
        }
    }
}
