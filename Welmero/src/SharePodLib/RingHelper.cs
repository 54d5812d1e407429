/*
 * Converts audio files on a worker thread and reports the outcome through events. RingEncode
 * stores the source and destination paths in its fields, starts a background thread, and that
 * thread calls RingHelper.Encode or RingHelper.Decode, then raises encodeFinish or decodeFinish
 * with the result. RingHelper decodes MPEG audio into a 16-bit PCM wave file, or copies the source
 * as is when it is already a RIFF/WAVE file. Other threads can read its static progress value
 * through GetDecodePercent and stop a decode through Close.
 */
using System;
using System.IO;
using System.Text;
using System.Threading;

namespace SharePodLib
{
    /// <summary>
    /// 铃声编解码，在后台线程中执行。
    /// </summary>
    public class RingEncode
    {
        #region 变量声明
        /// <summary>
        /// Holds the source path for both encode and decode; the worker thread reads it after Run*
        /// returns.
        /// </summary>
        private string m_sLocalMp3; //当前文件名
        private string m_scommonFile;//来自共有空间的文件名
        //声明事件
        public delegate void EncodeFinished(bool isOK);
        /// <summary>
        /// Handlers run on the worker thread, not on the thread that called RunEncode.
        /// </summary>
        public event EncodeFinished encodeFinish;
        //声明事件
        public delegate void DecodeFinished(bool isOK);
        public event DecodeFinished decodeFinish;
        #endregion

        #region 实现方法
        /// <summary>
        /// 编码
        /// </summary>
        /// <param name="strSplitWav">wav文件路径</param>
        /// <param name="strOutfile">mp3文件路径</param>
        public void RunEncode(string strSplitWav, string strOutfile)
        {
            // The paths go into fields because a ThreadStart delegate takes no arguments.
            m_sLocalMp3 = strSplitWav;
            m_scommonFile = strOutfile;
            //采用线程方式
            Thread t = new Thread(new ThreadStart(deleCodeNoBackGround));//为线程关联方法
            // As a background thread, it does not keep the process alive once the foreground
            // threads have ended.
            t.IsBackground = true;
            t.Start();
        }

        /// <summary>
        /// 执行编码的线程。
        /// </summary>
        private void deleCodeNoBackGround()
        {
            if (RingHelper.Encode(m_sLocalMp3, m_scommonFile) )
            {
                if (this.encodeFinish != null)
                {
                    this.encodeFinish(true);
                }
            }
            else
                if (this.encodeFinish != null)
            {
                this.encodeFinish(false);
            }
        }

        /// <summary>
        /// mp3转WAV。
        /// </summary>
        /// <param name="strFileMp3">文件名</param>
        public void RunDecode(string strFileMp3,string strOutFileWav)
        {
            m_sLocalMp3 = strFileMp3;
            m_scommonFile = strOutFileWav;

            Thread t = new Thread(new ThreadStart(deleDecodeNoBackGround));//为线程关联方法
            t.IsBackground = true;
            t.Start();
        }

        /// <summary>
        /// 解码。
        /// </summary>
        private void deleDecodeNoBackGround()
        {
            if (RingHelper.Decode(m_sLocalMp3, m_scommonFile) )
            {
                if (this.decodeFinish != null)
                {
                    this.decodeFinish(true);
                }
            }
            else
            if (this.decodeFinish != null)
                this.decodeFinish(false);
        }
        #endregion
    }

    /// <summary>
    /// 铃声的编解码帮助类。
    /// Decoding reads MPEG audio (mp3) with the NLayer package, or takes a PCM wave file as it
    /// is, and writes 16-bit PCM wave; encoding goes to the stand-in for the native encoder
    /// (stubs/ringtone).
    /// </summary>
    public class RingHelper
    {
        /// <summary>
        /// Volatile, so a polling thread sees each update the decode loop makes.
        /// </summary>
        private static volatile int decodePercent;
        /// <summary>
        /// Set by Close and checked once per buffer in Decode.
        /// </summary>
        private static volatile bool closing;

        /// <summary>
        /// 编码。编码过程可能要持续几十秒甚至几分钟。
        /// </summary>
        public static bool Encode(string sourceFileWav, string destFileMp3)
        {
            return RingtoneStandIn.WavStk.Encode(sourceFileWav, destFileMp3);
        }

        /// <summary>
        /// 解码。解码过程可能要持续几十秒甚至几分钟。
        /// </summary>
        public static bool Decode(string sourceFileMp3, string destFileWav)
        {
            // Each Decode clears any earlier Close request and restarts the progress count at
            // zero.
            closing = false;
            decodePercent = 0;
            try
            {
                // A file that is already a wave file is copied without decoding, overwriting the
                // destination.
                if (IsWave(sourceFileMp3))
                {
                    File.Copy(sourceFileMp3, destFileWav, true);
                    decodePercent = 100;
                    return true;
                }
                using (NLayer.MpegFile mpeg = new NLayer.MpegFile(sourceFileMp3))
                using (FileStream output = File.Create(destFileWav))
                using (BinaryWriter writer = new BinaryWriter(output))
                {
                    int channels = mpeg.Channels;
                    int rate = mpeg.SampleRate;
                    // Reserves 44 bytes for the header, which is filled in once the data length is
                    // known.
                    writer.Write(new byte[44]);
                    float[] buffer = new float[4096 * channels];
                    long dataBytes = 0;
                    // Max(1, …) keeps the percentage division from dividing by zero when Length is
                    // 0.
                    long total = Math.Max(1, mpeg.Length);
                    int read;
                    while ((read = mpeg.ReadSamples(buffer, 0, buffer.Length)) > 0)
                    {
                        if (closing)
                        {
                            return false;
                        }
                        for (int i = 0; i < read; i++)
                        {
                            // Clamps each sample to [-1, 1] before scaling, so 1.0 becomes 32767
                            // and -1.0 becomes -32767 rather than wrapping.
                            float f = Math.Max(-1f, Math.Min(1f, buffer[i]));
                            writer.Write((short)(f * short.MaxValue));
                        }
                        // read counts interleaved samples across all channels, and each one is
                        // written as 2 bytes.
                        dataBytes += read * 2L;
                        // Caps progress at 99 until the header is written. For example, Position
                        // 500 of Length 2000 gives 25.
                        decodePercent = (int)Math.Min(99, mpeg.Position * 100 / total);
                    }
                    if (dataBytes == 0)
                    {
                        return false;
                    }
                    // Rewinds to overwrite the 44 reserved bytes with the real header.
                    output.Position = 0;
                    WriteWaveHeader(writer, channels, rate, dataBytes);
                }
                decodePercent = 100;
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// 获取解码百分比。
        /// </summary>
        /// <returns></returns>
        public static int GetDecodePercent()
        {
            return decodePercent;
        }

        /// <summary>
        /// 关闭编解码。
        /// </summary>
        public static bool Close()
        {
            // Takes effect only at the next buffer boundary of a running Decode, which then
            // returns false and leaves a partial file.
            closing = true;
            return true;
        }

        private static bool IsWave(string path)
        {
            using (FileStream stream = File.OpenRead(path))
            {
                byte[] head = new byte[12];
                // Reads "RIFF" at offset 0 and "WAVE" at offset 8, so a file shorter than 12 bytes
                // is not treated as wave.
                return stream.Read(head, 0, 12) == 12 && Encoding.ASCII.GetString(head, 0, 4) == "RIFF" && Encoding.ASCII.GetString(head, 8, 4) == "WAVE";
            }
        }

        private static void WriteWaveHeader(BinaryWriter writer, int channels, int rate, long dataBytes)
        {
            writer.Write(Encoding.ASCII.GetBytes("RIFF"));
            // The RIFF size covers everything after this field: the 36 remaining header bytes plus
            // the data.
            writer.Write((int)(36 + dataBytes));
            writer.Write(Encoding.ASCII.GetBytes("WAVEfmt "));
            writer.Write(16);
            writer.Write((short)1);
            writer.Write((short)channels);
            writer.Write(rate);
            // The byte rate equals rate × channels × 2, so 44100 Hz stereo gives 176400, and the
            // next field gives a block align of 4.
            writer.Write(rate * channels * 2);
            writer.Write((short)(channels * 2));
            writer.Write((short)16);
            writer.Write(Encoding.ASCII.GetBytes("data"));
            writer.Write((int)dataBytes);
        }
    }
}
