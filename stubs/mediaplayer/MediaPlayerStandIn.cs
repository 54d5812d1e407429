// Stand-in for the media engine (the Windows Media Player control, ProgId "WMPlayer.OCX") that
// the program's wrapper WMPPlayer (quameVik/src/Welmero/AppUnion/WMPPlayer.vb) creates with
// CreateObject. There is no COM here: CreateObject finds this class by its ProgId because it is
// compiled into Welmero.dll (Welmero.csproj includes this folder). It plays no sound: it opens the file,
// reads its real length from the file (MP3 frames, WAV header; other formats through their
// tags), and while "playing" its position runs with the clock until the end of the media.
using System;
using System.Diagnostics;
using System.IO;
using System.Runtime.InteropServices;

namespace Welmero.Stubs.MediaPlayer
{
    [ProgId("WMPlayer.OCX")]
    public class WindowsMediaPlayerStandIn
    {
        // play states in the numbering of the engine it stands for
        public const int psUndefined = 0, psStopped = 1, psPaused = 2, psPlaying = 3, psMediaEnded = 8, psReady = 10;

        private readonly object mLock = new object();
        private readonly Stopwatch mClock = new Stopwatch();
        private double mBase;          // position when the clock was last (re)started
        private int mState = psUndefined;
        private string mUrl = "";

        public WindowsMediaPlayerStandIn()
        {
            controls = new Controls(this);
            settings = new Settings();
        }

        public Controls controls { get; private set; }
        public Settings settings { get; private set; }
        public Media currentMedia { get; private set; }

        /// <summary>The file played; setting it opens the file (state Ready, position 0).</summary>
        public string URL
        {
            get { return mUrl; }
            set
            {
                lock (mLock)
                {
                    mClock.Reset();
                    mBase = 0;
                    mUrl = value ?? "";
                    if (mUrl.Length == 0)
                    {
                        currentMedia = null;
                        mState = psUndefined;
                        return;
                    }
                    currentMedia = new Media(mUrl, MediaLength.Of(mUrl));
                    mState = psReady;
                }
            }
        }

        public int playState
        {
            get { lock (mLock) { Advance(); return mState; } }
        }

        public void close()
        {
            URL = "";
        }

        // the end of the media is reached while playing: the position stops at the length
        private void Advance()
        {
            if (mState != psPlaying || currentMedia == null)
                return;
            if (mBase + mClock.Elapsed.TotalSeconds >= currentMedia.duration)
            {
                mClock.Reset();
                mBase = currentMedia.duration;
                mState = psMediaEnded;
            }
        }

        internal double Position
        {
            get
            {
                lock (mLock)
                {
                    Advance();
                    return mBase + (mState == psPlaying ? mClock.Elapsed.TotalSeconds : 0);
                }
            }
            set
            {
                lock (mLock)
                {
                    if (currentMedia == null)
                        return;
                    mBase = Math.Max(0, Math.Min(value, currentMedia.duration));
                    if (mState == psPlaying)
                        mClock.Restart();
                    else if (mState == psMediaEnded)
                        mState = psPaused;
                }
            }
        }

        internal void Play()
        {
            lock (mLock)
            {
                if (currentMedia == null)
                    return;
                if (mState == psPlaying)
                    return;
                if (mState == psMediaEnded || mState == psStopped)
                    mBase = mState == psMediaEnded ? 0 : mBase;
                mState = psPlaying;
                mClock.Restart();
            }
        }

        internal void Pause()
        {
            lock (mLock)
            {
                Advance();
                if (mState != psPlaying)
                    return;
                mBase += mClock.Elapsed.TotalSeconds;
                mClock.Reset();
                mState = psPaused;
            }
        }

        internal void Stop()
        {
            lock (mLock)
            {
                if (currentMedia == null)
                    return;
                mClock.Reset();
                mBase = 0;
                mState = psStopped;
            }
        }

        public class Controls
        {
            private readonly WindowsMediaPlayerStandIn mOwner;

            internal Controls(WindowsMediaPlayerStandIn owner)
            {
                mOwner = owner;
            }

            public double currentPosition
            {
                get { return mOwner.Position; }
                set { mOwner.Position = value; }
            }

            public string currentPositionString
            {
                get { return Media.FormatTime(mOwner.Position); }
            }

            public void play() { mOwner.Play(); }
            public void pause() { mOwner.Pause(); }
            public void stop() { mOwner.Stop(); }
        }

        public class Settings
        {
            private int mVolume = 100;

            /// <summary>0 to 100.</summary>
            public int volume
            {
                get { return mVolume; }
                set { mVolume = Math.Max(0, Math.Min(100, value)); }
            }

            public bool mute { get; set; }
        }

        public class Media
        {
            internal Media(string url, double duration)
            {
                sourceURL = url;
                this.duration = duration;
            }

            public string sourceURL { get; private set; }
            /// <summary>Length in seconds.</summary>
            public double duration { get; private set; }
            public string durationString
            {
                get { return FormatTime(duration); }
            }
            public string name
            {
                get { return Path.GetFileNameWithoutExtension(sourceURL); }
            }

            internal static string FormatTime(double seconds)
            {
                int total = (int)Math.Floor(Math.Max(0, seconds));
                return string.Format("{0:00}:{1:00}", total / 60, total % 60);
            }
        }
    }

    /// <summary>The length of a media file in seconds, read from the file itself (0 if unknown).</summary>
    public static class MediaLength
    {
        public static double Of(string path)
        {
            try
            {
                if (!File.Exists(path))
                    return 0;
                string ext = Path.GetExtension(path).ToLowerInvariant();
                if (ext == ".mp3")
                    return OfMp3(path);
                if (ext == ".wav")
                    return OfWav(path);
                using (TagLib.File f = TagLib.File.Create(path))
                    return f.Properties == null ? 0 : f.Properties.Duration.TotalSeconds;
            }
            catch (Exception)
            {
                return 0;
            }
        }

        private static readonly int[,] sBitrates =
        {
            // V1 L1, V1 L2, V1 L3, V2 L1, V2 L2/L3 (kbit/s), index 1..14
            { 0, 32, 64, 96, 128, 160, 192, 224, 256, 288, 320, 352, 384, 416, 448 },
            { 0, 32, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320, 384 },
            { 0, 32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320 },
            { 0, 32, 48, 56, 64, 80, 96, 112, 128, 144, 160, 176, 192, 224, 256 },
            { 0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160 },
        };
        private static readonly int[] sRates = { 44100, 48000, 32000 };

        /// <summary>Walks the MPEG audio frames after the ID3v2 tag and adds up their lengths.</summary>
        public static double OfMp3(string path)
        {
            byte[] data = File.ReadAllBytes(path);
            int pos = 0;
            if (data.Length >= 10 && data[0] == 'I' && data[1] == 'D' && data[2] == '3')
            {
                int size = (data[6] & 0x7F) << 21 | (data[7] & 0x7F) << 14 | (data[8] & 0x7F) << 7 | (data[9] & 0x7F);
                pos = 10 + size + ((data[5] & 0x10) != 0 ? 10 : 0);
            }
            double seconds = 0;
            while (pos + 4 <= data.Length)
            {
                int len, samples, rate;
                if (!Header(data, pos, out len, out samples, out rate))
                {
                    // before the first frame (or between frames) look for the next sync
                    pos++;
                    continue;
                }
                seconds += (double)samples / rate;
                pos += len;
            }
            return seconds;
        }

        private static bool Header(byte[] d, int p, out int length, out int samples, out int rate)
        {
            length = samples = rate = 0;
            if (d[p] != 0xFF || (d[p + 1] & 0xE0) != 0xE0)
                return false;
            int version = (d[p + 1] >> 3) & 3;      // 3: MPEG1, 2: MPEG2, 0: MPEG2.5
            int layer = (d[p + 1] >> 1) & 3;        // 3: I, 2: II, 1: III
            int bitIndex = (d[p + 2] >> 4) & 15;
            int rateIndex = (d[p + 2] >> 2) & 3;
            int padding = (d[p + 2] >> 1) & 1;
            if (version == 1 || layer == 0 || bitIndex == 0 || bitIndex == 15 || rateIndex == 3)
                return false;
            bool v1 = version == 3;
            int row = v1 ? (layer == 3 ? 0 : layer == 2 ? 1 : 2) : (layer == 3 ? 3 : 4);
            int bitrate = sBitrates[row, bitIndex] * 1000;
            rate = sRates[rateIndex] / (version == 3 ? 1 : version == 2 ? 2 : 4);
            if (layer == 3)
            {
                samples = 384;
                length = (12 * bitrate / rate + padding) * 4;
            }
            else
            {
                samples = layer == 2 ? 1152 : (v1 ? 1152 : 576);
                length = samples / 8 * bitrate / rate + padding;
            }
            return length > 4;
        }

        /// <summary>The data chunk's size divided by the byte rate of the fmt chunk.</summary>
        public static double OfWav(string path)
        {
            using (var r = new BinaryReader(File.OpenRead(path)))
            {
                if (new string(r.ReadChars(4)) != "RIFF")
                    return 0;
                r.ReadInt32();
                if (new string(r.ReadChars(4)) != "WAVE")
                    return 0;
                int byteRate = 0;
                while (r.BaseStream.Position + 8 <= r.BaseStream.Length)
                {
                    string id = new string(r.ReadChars(4));
                    int size = r.ReadInt32();
                    if (id == "fmt ")
                    {
                        r.ReadInt16(); r.ReadInt16(); r.ReadInt32();
                        byteRate = r.ReadInt32();
                        r.BaseStream.Seek(size - 12, SeekOrigin.Current);
                    }
                    else if (id == "data")
                    {
                        long available = r.BaseStream.Length - r.BaseStream.Position;
                        return byteRate > 0 ? Math.Min(size, available) / (double)byteRate : 0;
                    }
                    else
                    {
                        r.BaseStream.Seek(size + (size & 1), SeekOrigin.Current);
                    }
                }
                return 0;
            }
        }
    }
}
