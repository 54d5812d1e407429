using System;
using System.Diagnostics;
using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// Plays one sound file at a time for the ringtone maker's "listen": open, seek, pause, and
    /// where it stands. The sound card is the host's (none here): the position runs on a clock
    /// over the file's length, as it would while the file plays.
    /// </summary>
    public static class MusicHelper
    {
        private static string openFile;
        private static int lengthMs;
        private static int startPosMs;
        private static readonly Stopwatch clock = new Stopwatch();

        /// <summary>Opens the file and starts it from the beginning; false when it can't be read.</summary>
        public static bool OpenMusic(string path, IntPtr owner)
        {
            clock.Reset();
            openFile = null;
            if (string.IsNullOrEmpty(path) || !File.Exists(path))
            {
                return false;
            }
            float seconds = GetWaveDuration(path);
            if (seconds <= 0)
            {
                return false;
            }
            openFile = path;
            lengthMs = (int)(seconds * 1000);
            startPosMs = 0;
            clock.Start();
            return true;
        }

        /// <summary>Plays on from the given millisecond.</summary>
        public static bool SetMusicPos(int positionMs)
        {
            if (openFile == null || positionMs < 0 || positionMs > lengthMs)
            {
                return false;
            }
            startPosMs = positionMs;
            clock.Reset();
            clock.Start();
            return true;
        }

        public static bool PauseMusic()
        {
            if (openFile == null)
            {
                return false;
            }
            startPosMs = GetMusicPos();
            clock.Reset();
            return true;
        }

        /// <summary>The millisecond the file plays at; its length once it has played through.</summary>
        public static int GetMusicPos()
        {
            if (openFile == null)
            {
                return 0;
            }
            return (int)Math.Min(lengthMs, startPosMs + clock.ElapsedMilliseconds);
        }

        public static bool IsPlaying
        {
            get { return openFile != null && clock.IsRunning && GetMusicPos() < lengthMs; }
        }

        /// <summary>The length of a PCM wave file in seconds, from its header; 0 when it is none.</summary>
        public static float GetWaveDuration(string path)
        {
            try
            {
                using (BinaryReader reader = new BinaryReader(File.OpenRead(path)))
                {
                    if (new string(reader.ReadChars(4)) != "RIFF")
                    {
                        return 0;
                    }
                    reader.ReadInt32();
                    if (new string(reader.ReadChars(4)) != "WAVE")
                    {
                        return 0;
                    }
                    int byteRate = 0;
                    while (reader.BaseStream.Position + 8 <= reader.BaseStream.Length)
                    {
                        string id = new string(reader.ReadChars(4));
                        int size = reader.ReadInt32();
                        if (id == "fmt ")
                        {
                            byte[] fmt = reader.ReadBytes(size);
                            byteRate = BitConverter.ToInt32(fmt, 8);
                        }
                        else if (id == "data")
                        {
                            return byteRate > 0 ? (float)size / byteRate : 0;
                        }
                        else
                        {
                            reader.BaseStream.Seek(size + (size & 1), SeekOrigin.Current);
                        }
                    }
                }
            }
            catch (IOException)
            {
            }
            return 0;
        }
    }
}
