/*
 * Holds a thread count and a list of per-subthread info records, with no logic of its own.
 */
#pragma warning disable
using System.Collections.Generic;
using System.Xml.Serialization;
using System.Web;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
namespace Downloader.Threading
{
    internal class DownloadThreadTracker
    {
        /// <summary>
        /// Nothing here keeps this equal to the number of entries in SubThreadInfos.
        /// </summary>
        public int ThreadCount;

        public List<Welmero.CoreFoundation.MultiThreadDownloadSubThreadInfo> SubThreadInfos = new List<Welmero.CoreFoundation.MultiThreadDownloadSubThreadInfo>();
    }
}
