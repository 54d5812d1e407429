using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Web;

namespace Welmero.CoreFoundation
{
    /// <summary>How a download task of a package ended, as reported to the server.</summary>
    public class UploadSoftStatusArgs : EventArgs
    {
        public UploadSoftStatusArgs(MultiThreadDownloadItemInfo info, HtmlHelper.UploadSoftStatus status)
        {
            ItemInfo = info;
            Status = status;
        }

        public MultiThreadDownloadItemInfo ItemInfo { get; private set; }
        public HtmlHelper.UploadSoftStatus Status { get; private set; }
    }

    /// <summary>
    /// The program's exchanges with its web services, all on <see cref="WebUrl.ServerHost"/>.
    /// Reports are posted as form fields (application/x-www-form-urlencoded) to /report/KIND,
    /// where the server records them:
    /// <list type="bullet">
    /// <item>/report/bug: type, text, extra, mac, version, channel, os</item>
    /// <item>/report/mac: mac, version, channel, os</item>
    /// <item>/report/softstatus: url, urlid, identifier, version, status</item>
    /// <item>/report/softinfo: urlid, identifier, version, name, itemid</item>
    /// <item>/report/115timeout: loadid</item>
    /// <item>/music/wave: dna, hash, mac, wave, artist, album, title, uid, size, duration (answer "1" when taken)</item>
    /// </list>
    /// Questions get XML answers (see HtmlHelper.Apps.cs); /netdisk/account answers {"user":..,"password":..}.
    /// </summary>
    public static partial class HtmlHelper
    {
        /// <summary>Where an error report comes from.</summary>
        public enum ErrorType
        {
            Main = 0,
            DeviceConnect = 1,
            DeviceDisconnect = 2,
            DownloadUrl = 3
        }

        /// <summary>How a package download ended (reported to the server unless Ignore).</summary>
        public enum UploadSoftStatus
        {
            Ignore = 0,
            DownloadSucceed = 1,
            DownloadFailed = 2,
            WrongCheckCode = 3,
            OutDate = 4,
            NotExists = 5,
            /// <summary>The share page is of a kind the analyser cannot read.</summary>
            CannotAnlayse = 6,
            /// <summary>The share page asks for a check code first.</summary>
            VerifyCode = 7,
            /// <summary>The share page gave a download address.</summary>
            Exists = 8
        }

        internal static string Url(string path)
        {
            return WebUrl.ServerHost + path;
        }

        /// <summary>Posts the form fields to the address; the answer's text ("" when it failed).</summary>
        public static string PostData(string url, string data)
        {
            try
            {
                HttpWebRequest request = Http.CreateRequest(url, 20000);
                request.Method = "POST";
                request.ContentType = "application/x-www-form-urlencoded";
                byte[] body = Encoding.UTF8.GetBytes(data ?? string.Empty);
                request.ContentLength = body.Length;
                using (Stream s = request.GetRequestStream())
                    s.Write(body, 0, body.Length);
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                using (StreamReader reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                    return reader.ReadToEnd();
            }
            catch (Exception ex)
            {
                Common.Log("HtmlHelper.PostData " + url + ": " + ex.Message);
                return string.Empty;
            }
        }

        internal static string Post(string path, params string[] fields)
        {
            StringBuilder sb = new StringBuilder();
            for (int i = 0; i + 1 < fields.Length; i += 2)
            {
                if (sb.Length > 0)
                    sb.Append('&');
                sb.Append(HttpUtility.UrlEncode(fields[i])).Append('=').Append(HttpUtility.UrlEncode(fields[i + 1] ?? string.Empty));
            }
            return PostData(Url(path), sb.ToString());
        }

        /// <summary>Posts in the background, so a slow or absent server never holds the caller up.</summary>
        private static void PostLater(string path, params string[] fields)
        {
            Thread t = new Thread(() => Post(path, fields));
            t.IsBackground = true;
            t.Start();
        }

        public static string getContentString(string url, Encoding encoding)
        {
            return Http.Get(url, encoding, 30000);
        }

        /// <summary>
        /// The matches of the patterns in the text, one row a match, with a column for each of
        /// <paramref name="columns"/> filled from the pattern's group of that name.
        /// </summary>
        public static DataTable GetMatchStrings(string text, string[] patterns, string[] columns)
        {
            DataTable table = new DataTable();
            foreach (string c in columns ?? new string[0])
                table.Columns.Add(c, typeof(string));
            if (string.IsNullOrEmpty(text) || patterns == null)
                return table;
            foreach (string pattern in patterns)
            {
                if (string.IsNullOrEmpty(pattern))
                    continue;
                foreach (Match m in Regex.Matches(text, pattern, RegexOptions.IgnoreCase | RegexOptions.Singleline))
                {
                    DataRow row = table.NewRow();
                    foreach (string c in columns)
                        row[c] = m.Groups[c].Success ? m.Groups[c].Value : string.Empty;
                    table.Rows.Add(row);
                }
            }
            return table;
        }

        public static string GetExceptionMessage(Exception ex)
        {
            return Common.GetExceptionMessage(ex);
        }

        /// <summary>Sends an error report of the program.</summary>
        public static void UploadBugLog(ErrorType type, string text, string extra)
        {
            UploadLog(Common.GetMacAddress(), Common.GetSoftVersion(), Common.GetChannel(), type, text, extra);
        }

        public static void UploadLog(string mac, string version, string channel, ErrorType type, string text, string extra)
        {
            Common.LogException(type + ": " + text);
            PostLater("/report/bug", "type", type.ToString(), "text", text, "extra", extra, "mac", mac, "version", version, "channel", channel, "os", Common.GetOsType());
        }

        /// <summary>Tells the server this computer runs the program; true when it took the report.</summary>
        public static bool UploadMacAddress()
        {
            return Post("/report/mac", "mac", Common.GetMacAddress(), "version", Common.GetSoftVersion(), "channel", Common.GetChannel(), "os", Common.GetOsType()).Length > 0;
        }

        /// <summary>Reports how a package download ended, in the background.</summary>
        public static void Start2UploadSoftDownloadStatus(UploadSoftStatusArgs args)
        {
            if (args == null || args.ItemInfo == null || args.Status == UploadSoftStatus.Ignore)
                return;
            MultiThreadDownloadItemInfo i = args.ItemInfo;
            PostLater("/report/softstatus", "url", i.SourceUrl ?? i.Url, "urlid", i.UrlId, "identifier", i.Identifier, "version", i.Version, "status", ((int)args.Status).ToString());
        }

        public static void UploadDownloadedSoftStatus(string sourceUrl, UploadSoftStatus status)
        {
            if (status == UploadSoftStatus.Ignore)
                return;
            PostLater("/report/softstatus", "url", sourceUrl, "urlid", "", "identifier", "", "version", "", "status", ((int)status).ToString());
        }

        /// <summary>Tells the server a net-disk address has run out.</summary>
        public static void Upload115OutTimeUrl(string loadId)
        {
            PostLater("/report/115timeout", "loadid", loadId);
        }

        /// <summary>Sends a song's fingerprint and wave outline; true when the server took them.</summary>
        public static bool UploadMusicWave(string dna, string fileHash, string mac, string wave, string artist, string album, string title, int uid, int fileSize, int duration)
        {
            return Post("/music/wave", "dna", dna, "hash", fileHash, "mac", mac, "wave", wave, "artist", artist, "album", album, "title", title,
                "uid", uid.ToString(), "size", fileSize.ToString(), "duration", duration.ToString()).Trim() == "1";
        }

        /// <summary>The net-disk account the server hands out; Key is null when it gives none.</summary>
        public static KeyValuePair<string, string> Get115UserAccount()
        {
            JsonObject account = JsonParser.ParseString(Http.Get(Url("/netdisk/account"), Encoding.UTF8, 20000));
            JsonString user = account == null || !account.ContainsKey("user") ? null : account["user"] as JsonString;
            if (user == null || string.IsNullOrEmpty(user.Value))
                return default(KeyValuePair<string, string>);
            JsonString password = account.ContainsKey("password") ? account["password"] as JsonString : null;
            return new KeyValuePair<string, string>(user.Value, password == null ? string.Empty : password.Value);
        }

        /// <summary>The net disk the kind of a download address belongs to.</summary>
        public static NetDiskSource NetDiskSourceFromShortHandType(ShortHandType type)
        {
            switch (type)
            {
                case ShortHandType.p115:
                case ShortHandType.Disk115:
                    return NetDiskSource.DiskGo115;
                case ShortHandType.VDisk:
                    return NetDiskSource.VDisk;
                case ShortHandType.SkyDrive:
                case ShortHandType.Drive:
                    return NetDiskSource.SkyDrive;
                default:
                    return NetDiskSource.None;
            }
        }
    }
}
