using System;
using System.IO;
using System.Net;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>Progress of a download by <see cref="Http.DownLoadFile"/>.</summary>
    public class DownLoadEventArgs : EventArgs
    {
        public DownLoadEventArgs(long length, long receiveLength)
        {
            Length = length;
            ReceiveLength = receiveLength;
        }

        /// <summary>Size of the file in bytes (0 when the server does not tell).</summary>
        public long Length { get; private set; }

        /// <summary>Bytes received so far.</summary>
        public long ReceiveLength { get; private set; }
    }

    /// <summary>Plain HTTP requests: a page's text, a file's bytes, a file's size, a file to disk with progress.</summary>
    public class Http
    {
        public delegate void ProgressChangedEventHandler(object sender, DownLoadEventArgs e);

        public event ProgressChangedEventHandler ProgressChanged;

        internal static HttpWebRequest CreateRequest(string url, int timeout)
        {
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
            request.Timeout = timeout;
            request.ReadWriteTimeout = timeout;
            request.UserAgent = "Welmero/" + Common.GetSoftVersion();
            request.AllowAutoRedirect = true;
            return request;
        }

        /// <summary>The text of the address ("" when it cannot be had).</summary>
        public static string Get(string url, Encoding encoding, int timeout)
        {
            byte[] data = GetBytes(url, timeout);
            if (data == null)
                return string.Empty;
            return (encoding ?? Encoding.UTF8).GetString(data);
        }

        /// <summary>The bytes of the address (null when it cannot be had).</summary>
        internal static byte[] GetBytes(string url, int timeout)
        {
            if (string.IsNullOrEmpty(url))
                return null;
            try
            {
                HttpWebRequest request = CreateRequest(url, timeout);
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                using (Stream stream = response.GetResponseStream())
                using (MemoryStream ms = new MemoryStream())
                {
                    stream.CopyTo(ms);
                    return ms.ToArray();
                }
            }
            catch (Exception ex)
            {
                Common.Log("Http.Get " + url + ": " + ex.Message);
                return null;
            }
        }

        /// <summary>The size the server gives for the file (-1 when it cannot be had).</summary>
        public long GetDownloadFileSize(string url)
        {
            try
            {
                HttpWebRequest request = CreateRequest(url, 15000);
                request.Method = "HEAD";
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                    return response.ContentLength;
            }
            catch (Exception ex)
            {
                Common.Log("Http.GetDownloadFileSize " + url + ": " + ex.Message);
                return -1;
            }
        }

        /// <summary>
        /// Writes the file of the address to the path, reporting progress: going on from the end of a
        /// file that is there when <paramref name="resume"/>, keeping what arrived of a failed download
        /// when <paramref name="keepPartial"/>. The path when all of it arrived, "" otherwise.
        /// </summary>
        public string DownLoadFile(string url, string path, bool resume, bool keepPartial)
        {
            long from = resume && File.Exists(path) ? new FileInfo(path).Length : 0;
            bool done = DownLoadFile(url, path, from);
            if (!done && !keepPartial)
            {
                try { File.Delete(path); }
                catch (Exception) { }
            }
            return done ? path : string.Empty;
        }

        /// <summary>Writes the file of the address to the path, reporting progress; true when all of it arrived.</summary>
        public bool DownLoadFile(string url, string path)
        {
            return DownLoadFile(url, path, 0);
        }

        private bool DownLoadFile(string url, string path, long from)
        {
            try
            {
                string dir = Path.GetDirectoryName(Path.GetFullPath(path));
                Directory.CreateDirectory(dir);
                HttpWebRequest request = CreateRequest(url, 30000);
                if (from > 0)
                    request.AddRange(from);
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                using (Stream stream = response.GetResponseStream())
                using (FileStream fs = new FileStream(path, FileMode.OpenOrCreate, FileAccess.Write))
                {
                    if (response.StatusCode != HttpStatusCode.PartialContent)
                        from = 0;
                    fs.SetLength(from);
                    fs.Seek(from, SeekOrigin.Begin);
                    long length = response.ContentLength < 0 ? 0 : from + response.ContentLength;
                    long received = from;
                    byte[] buffer = new byte[64 * 1024];
                    int n;
                    while ((n = stream.Read(buffer, 0, buffer.Length)) > 0)
                    {
                        fs.Write(buffer, 0, n);
                        received += n;
                        ProgressChangedEventHandler handler = ProgressChanged;
                        if (handler != null)
                            handler(this, new DownLoadEventArgs(length, received));
                    }
                    return length == 0 || received == length;
                }
            }
            catch (Exception ex)
            {
                Common.LogException("Http.DownLoadFile " + url + ": " + ex.Message);
                return false;
            }
        }
    }
}
