using System;
using System.IO;
using System.Net;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>Uploads one file to an address as a form post (multipart/form-data, field "file").</summary>
    public class HttpUpload
    {
        private readonly string mFilePath;
        private readonly string mUrl;

        public HttpUpload(string filePath, string url)
        {
            mFilePath = filePath;
            mUrl = url;
        }

        /// <summary>Sends the file; the answer's text, or "" when the upload failed.</summary>
        public string StartUpload()
        {
            try
            {
                string boundary = "----" + Guid.NewGuid().ToString("N");
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(mUrl);
                request.Method = "POST";
                request.ContentType = "multipart/form-data; boundary=" + boundary;
                byte[] head = Encoding.UTF8.GetBytes("--" + boundary + "\r\nContent-Disposition: form-data; name=\"file\"; filename=\"" +
                    Path.GetFileName(mFilePath) + "\"\r\nContent-Type: application/octet-stream\r\n\r\n");
                byte[] tail = Encoding.UTF8.GetBytes("\r\n--" + boundary + "--\r\n");
                byte[] data = File.ReadAllBytes(mFilePath);
                request.ContentLength = head.Length + data.Length + tail.Length;
                using (Stream body = request.GetRequestStream())
                {
                    body.Write(head, 0, head.Length);
                    body.Write(data, 0, data.Length);
                    body.Write(tail, 0, tail.Length);
                }
                using (WebResponse response = request.GetResponse())
                using (StreamReader reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                    return reader.ReadToEnd();
            }
            catch (Exception ex)
            {
                Common.Log("HttpUpload " + mUrl + ": " + ex.Message);
                return string.Empty;
            }
        }
    }
}
