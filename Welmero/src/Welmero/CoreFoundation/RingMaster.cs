using System;
using System.Threading;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// Makes a ringtone (.m4r) of a song: decodes the song (FileMp3) into a wave file (FileWav),
    /// then encodes the wave into FileM4r, telling how far each step got.
    /// </summary>
    public class RingMaster
    {
        public event EventHandler<ConvertProgressArgs> DecodeProgress;
        public event EventHandler<ConvertProgressArgs> FaacProgress;

        public string FileMp3 { get; set; }
        public string FileWav { get; set; }
        public string FileM4r { get; set; }

        /// <summary>Decodes FileMp3 into FileWav; waits until done.</summary>
        public bool Decode()
        {
            bool ok = false;
            Thread worker = new Thread(() => ok = SharePodLib.RingHelper.Decode(FileMp3, FileWav));
            worker.IsBackground = true;
            worker.Start();
            while (!worker.Join(100))
                Report(DecodeProgress, FileMp3, FileWav, SharePodLib.RingHelper.GetDecodePercent());
            Report(DecodeProgress, FileMp3, FileWav, ok ? 100 : SharePodLib.RingHelper.GetDecodePercent());
            return ok;
        }

        /// <summary>Encodes FileWav into the ringtone FileM4r.</summary>
        public bool CreateM4r()
        {
            Report(FaacProgress, FileWav, FileM4r, 0);
            bool ok = SharePodLib.RingHelper.Encode(FileWav, FileM4r);
            Report(FaacProgress, FileWav, FileM4r, 100);
            return ok;
        }

        private void Report(EventHandler<ConvertProgressArgs> handler, string input, string output, int percent)
        {
            if (handler != null)
                handler(this, new ConvertProgressArgs(ConvertMediaType.AUDIO, input, output, percent, 0));
        }
    }
}
