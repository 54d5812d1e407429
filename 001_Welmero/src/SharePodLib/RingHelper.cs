using System.Runtime.InteropServices;
using System.Threading;

namespace SharePodLib
{
    /// <summary>
    /// 铃声编解码，在后台线程中执行。
    /// </summary>
    public class RingEncode
    {
        #region 变量声明
        private string m_sLocalMp3; //当前文件名
        private string m_scommonFile;//来自共有空间的文件名
        //声明事件
        public delegate void EncodeFinished(bool isOK);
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
            // The worker thread reads these two fields, so they must be set before Start. When
            // encoding, m_sLocalMp3 holds the WAV source and m_scommonFile the MP3 target.
            m_sLocalMp3 = strSplitWav;
            m_scommonFile = strOutfile;
            //采用线程方式
            Thread t = new Thread(new ThreadStart(deleCodeNoBackGround));//为线程关联方法
            // A background thread does not keep the process alive, so exiting the application ends
            // a conversion still in progress.
            t.IsBackground = true;
            t.Start();
        }

        /// <summary>
        /// 执行编码的线程。
        /// </summary>
        private void deleCodeNoBackGround()
        {
            // This native call blocks until the conversion ends, which may take minutes, so it
            // runs only on the worker thread.
            if (RingHelper.Encode(m_sLocalMp3, m_scommonFile) )
            {
                if (this.encodeFinish != null)
                {
                    // Handlers run on the worker thread, so Windows Forms handlers must marshal to
                    // the UI thread before touching controls.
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
            // Decoding reuses the same fields: m_sLocalMp3 holds the MP3 source and m_scommonFile
            // the WAV target.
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
    /// </summary>
    public class RingHelper
    {
        /// <summary>
        /// 编码。编码过程可能要持续几十秒甚至几分钟。
        /// </summary>
        [DllImport("Codes\\wavstk.dll")]
        public static extern bool Encode(string sourceFileWav, string destFileMp3);

        /// <summary>
        /// 解码。解码过程可能要持续几十秒甚至几分钟。
        /// </summary>
        [DllImport("Codes\\wavstk.dll")]
        public static extern bool Decode(string sourceFileMp3,string destFileWav);

        /// <summary>
        /// 获取解码百分比。
        /// </summary>
        /// <returns></returns>
        [DllImport("Codes\\wavstk.dll")]
        public static extern int GetDecodePercent();

        /// <summary>
        /// 关闭编解码。
        /// </summary>
        [DllImport("Codes\\wavstk.dll")]
        public static extern bool Close();
    }
}
