using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.NetworkInformation;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Web;
using System.Windows.Forms;
using Microsoft.Win32;

namespace Welmero.CoreFoundation
{
    /// <summary>The program's common services: logging, web requests, text, files, images.</summary>
    public static partial class Common
    {
        private static readonly object LogLock = new object();
        private static string sCultureName;

        #region Log

        private static string LogFolder
        {
            get { return Path.Combine(Folder.AppDataFolder, "Log"); }
        }

        private static void WriteLog(string fileName, string text)
        {
            Debug.WriteLine(text);
            try
            {
                lock (LogLock)
                {
                    string folder = LogFolder;
                    if (!Directory.Exists(folder))
                        Directory.CreateDirectory(folder);
                    File.AppendAllText(Path.Combine(folder, fileName + DateTime.Now.ToString("yyyyMMdd") + ".txt"),
                        DateTime.Now.ToString("HH:mm:ss.fff") + "  " + text + Environment.NewLine, Encoding.UTF8);
                }
            }
            catch (Exception)
            {
                // Logging never breaks the caller.
            }
        }

        /// <summary>Appends a line to the day's log file.</summary>
        public static void Log(string text)
        {
            WriteLog("Log", text);
        }

        /// <summary>Appends a line to the day's error log file.</summary>
        public static void LogException(string text)
        {
            WriteLog("Exception", text);
        }

        public static void LogMsg(string text)
        {
            Log(text);
        }

        public static void DebugMsg(string text)
        {
            if (IsDebug)
                Log(text);
            else
                Debug.WriteLine(text);
        }

        public static void WriteErrorLog(Exception ex)
        {
            LogException(ex == null ? string.Empty : ex.ToString());
        }

        public static string GetExceptionMessage(Exception ex)
        {
            if (ex == null)
                return string.Empty;
            StringBuilder sb = new StringBuilder(ex.Message);
            for (Exception inner = ex.InnerException; inner != null; inner = inner.InnerException)
                sb.Append(" -> ").Append(inner.Message);
            return sb.ToString();
        }

        public static bool IsDebug
        {
            get { return Debugger.IsAttached; }
        }

        #endregion

        #region Program and system

        /// <summary>The culture the program runs in; set by the program once the language is chosen.</summary>
        public static string CultureName
        {
            get { return string.IsNullOrEmpty(sCultureName) ? CultureInfo.CurrentUICulture.Name : sCultureName; }
            set { sCultureName = value; }
        }

        /// <summary>True when the program runs with a mainland Chinese culture.</summary>
        public static bool RunInChina
        {
            get { return string.Equals(CultureName, "zh-CN", StringComparison.OrdinalIgnoreCase); }
        }

        public static string GetSoftVersion()
        {
            Assembly asm = Assembly.GetEntryAssembly() ?? Assembly.GetExecutingAssembly();
            return asm.GetName().Version.ToString();
        }

        /// <summary>The distribution channel of this copy of the program ("" when none is set).</summary>
        public static string GetChannel()
        {
            return IniClass.GetIniSectionKey("App", "Channel", AppSetting.GetConfigIni());
        }

        /// <summary>Whether the store entry is shown (yes unless the program's settings say No).</summary>
        public static bool ShowStoreIcon
        {
            get { return IniClass.GetIniSectionKey("App", "ShowStoreIcon", AppSetting.GetConfigIni()) != "No"; }
        }

        public static string GetOsType()
        {
            return Environment.OSVersion.VersionString + (Environment.Is64BitOperatingSystem ? " x64" : " x86");
        }

        public static bool IsOS_Of_64Bit()
        {
            return Environment.Is64BitOperatingSystem;
        }

        public static bool IsOS64Bit()
        {
            return Environment.Is64BitOperatingSystem;
        }

        public static bool IsX64()
        {
            return Environment.Is64BitOperatingSystem;
        }

        /// <summary>The physical address of the first working network card, as XX-XX-XX-XX-XX-XX.</summary>
        public static string GetMacAddress()
        {
            try
            {
                foreach (NetworkInterface nic in NetworkInterface.GetAllNetworkInterfaces())
                {
                    if (nic.NetworkInterfaceType == NetworkInterfaceType.Loopback)
                        continue;
                    byte[] bytes = nic.GetPhysicalAddress().GetAddressBytes();
                    if (bytes.Length != 6)
                        continue;
                    return BitConverter.ToString(bytes);
                }
            }
            catch (Exception ex)
            {
                LogException(ex.ToString());
            }
            return string.Empty;
        }

        public static bool NetworkIsAvailable()
        {
            try
            {
                return NetworkInterface.GetIsNetworkAvailable();
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>The folder iTunes is installed in ("" when it is not installed).</summary>
        public static string GetiTunesInstallPath()
        {
            foreach (string key in new[] { @"SOFTWARE\Apple Computer, Inc.\iTunes", @"SOFTWARE\Wow6432Node\Apple Computer, Inc.\iTunes" })
            {
                try
                {
                    using (RegistryKey rk = Registry.LocalMachine.OpenSubKey(key))
                    {
                        object dir = rk == null ? null : rk.GetValue("InstallDir");
                        if (dir != null && dir.ToString().Length > 0)
                            return dir.ToString();
                    }
                }
                catch (Exception)
                {
                }
            }
            return string.Empty;
        }

        public static bool CheckiTunesInstall()
        {
            string dir = GetiTunesInstallPath();
            return dir.Length > 0 && File.Exists(Path.Combine(dir, "iTunes.exe"));
        }

        public static Form CheckFormExist(Type formType)
        {
            if (formType == null)
                return null;
            foreach (Form frm in Application.OpenForms)
            {
                if (frm.GetType() == formType)
                    return frm;
            }
            return null;
        }

        public static Form GetOpenedForm(Type formType)
        {
            return CheckFormExist(formType);
        }

        public static DialogResult ShowMessageBox(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon)
        {
            return MessageBox.Show(text, caption, buttons, icon);
        }

        public static DialogResult ShowMessageBox(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(text, caption, buttons, icon, defaultButton);
        }

        /// <summary>
        /// Opens a web address in the browser, a folder in the file manager, or the folder that
        /// holds a file.
        /// </summary>
        public static void OpenExplorer(string path)
        {
            if (string.IsNullOrEmpty(path))
                return;
            try
            {
                string target = path;
                bool isUrl = path.StartsWith("http://", StringComparison.OrdinalIgnoreCase) || path.StartsWith("https://", StringComparison.OrdinalIgnoreCase);
                if (!isUrl && File.Exists(path))
                    target = Path.GetDirectoryName(Path.GetFullPath(path));
                if (Environment.OSVersion.Platform == PlatformID.Unix || Environment.OSVersion.Platform == PlatformID.MacOSX)
                    Process.Start(new ProcessStartInfo("xdg-open", "\"" + target + "\"") { UseShellExecute = false });
                else if (!isUrl && File.Exists(path))
                    Process.Start("explorer.exe", "/select,\"" + path + "\"");
                else
                    Process.Start(target);
            }
            catch (Exception ex)
            {
                LogException(ex.ToString());
            }
        }

        /// <summary>Whether web links open in the system's browser rather than in the program's own (the settings' [App] OpenInExplorer).</summary>
        public static bool IsOpenInExplorer()
        {
            return IniClass.GetIniSectionKey("App", "OpenInExplorer", AppSetting.GetConfigIni()) == "Yes";
        }

        /// <summary>The shared download manager.</summary>
        public static MultiThreadDownload DownloadManager()
        {
            return MultiThreadDownload.Instance();
        }

        public static void OpenUrl(string url)
        {
            OpenExplorer(url);
        }

        /// <summary>Waits the given seconds; on the window thread the windows keep being served meanwhile.</summary>
        public static void WaitSeconds(double seconds)
        {
            Utility.WaitSeconds(seconds);
        }

        public static void ReleaseComObject(object obj)
        {
            IDisposable d = obj as IDisposable;
            if (d != null)
                d.Dispose();
        }

        /// <summary>Time of the server (its Date header); the local time when it cannot be had.</summary>
        public static DateTime GetInternetTime()
        {
            try
            {
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(WebUrl.ServerHost);
                request.Method = "HEAD";
                request.Timeout = 5000;
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                {
                    string date = response.Headers["Date"];
                    DateTime value;
                    if (!string.IsNullOrEmpty(date) && DateTime.TryParse(date, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal, out value))
                        return value.ToLocalTime();
                }
            }
            catch (Exception ex)
            {
                Log("GetInternetTime: " + ex.Message);
            }
            return DateTime.Now;
        }

        /// <summary>
        /// Checks in the background that the program's server name resolves to an address and
        /// logs where it points, so that a redirected name shows in the log.
        /// </summary>
        public static void DomainHijackChecking()
        {
            Thread thr = new Thread(() =>
            {
                try
                {
                    Uri uri = new Uri(WebUrl.ServerHost);
                    IPAddress[] addresses = Dns.GetHostAddresses(uri.Host);
                    List<string> list = new List<string>();
                    foreach (IPAddress a in addresses)
                        list.Add(a.ToString());
                    Log("DomainHijackChecking: " + uri.Host + " -> " + string.Join(",", list.ToArray()));
                }
                catch (Exception ex)
                {
                    LogException("DomainHijackChecking: " + ex.Message);
                }
            });
            thr.IsBackground = true;
            thr.Start();
        }

        #endregion

        #region Web

        /// <summary>The text of a web page ("" when it cannot be fetched).</summary>
        public static string GetContentStringFromUrl(string url, Encoding encoding)
        {
            return GetContentStringFromUrl(url, encoding, 30000);
        }

        public static string GetContentStringFromUrl(string url, Encoding encoding, int timeout)
        {
            return Http.Get(url, encoding, timeout);
        }

        public static Image DownloadImage(string url)
        {
            return DownloadImage(url, 30000);
        }

        /// <summary>An image from the web (null when it cannot be fetched).</summary>
        public static Image DownloadImage(string url, int timeout)
        {
            byte[] data = Http.GetBytes(url, timeout);
            if (data == null || data.Length == 0)
                return null;
            try
            {
                using (MemoryStream ms = new MemoryStream(data))
                using (Image img = Image.FromStream(ms))
                    return new Bitmap(img);
            }
            catch (Exception ex)
            {
                LogException("DownloadImage " + url + ": " + ex.Message);
                return null;
            }
        }

        public static Image GetImageFromUrl(string url)
        {
            return DownloadImage(url);
        }

        /// <summary>Which net disk a share address belongs to (Other for a plain address).</summary>
        public static NetDiskSource GetNetDiskSource(string url)
        {
            NetDiskSource source = Utility.CheckUrlIsNetDisk(url);
            return source == NetDiskSource.None ? NetDiskSource.Other : source;
        }

        /// <summary>A download task for an address met in a web page.</summary>
        public static MultiThreadDownloadItemInfo GetTaskFromString(string url, bool isSubscribe, string token, string cookie, string referrer, bool isUpdate)
        {
            MultiThreadDownloadItemInfo info = new MultiThreadDownloadItemInfo();
            info.Url = url;
            info.SourceUrl = string.IsNullOrEmpty(referrer) ? url : referrer;
            info.Cookie = cookie;
            info.ReferenceUrl = referrer;
            info.IsUpdate = isUpdate;
            info.Token = token;
            info.IsSubscribe = isSubscribe;
            string name = string.Empty;
            try
            {
                name = HttpUtility.UrlDecode(Path.GetFileName(new Uri(url).AbsolutePath));
            }
            catch (Exception)
            {
            }
            info.Name = string.IsNullOrEmpty(name) ? Guid.NewGuid().ToString("N") : name;
            string ext = Path.GetExtension(info.Name).ToLowerInvariant();
            switch (ext)
            {
                case ".ipa":
                case ".pxl":
                case ".deb":
                    info.Class = ResourceClass.Software;
                    info.Type = ResourceType.App;
                    info.SavePath = IniSettingCommon.GetDownloadSoftFolder();
                    break;
                case ".mp3":
                case ".wma":
                case ".aac":
                    info.Class = ResourceClass.Music;
                    info.Type = ResourceType.MUSIC_PLAY;
                    info.SavePath = Folder.DownloadFolder;
                    break;
                case ".m4r":
                    info.Class = ResourceClass.Ringtone;
                    info.Type = ResourceType.RingTone;
                    info.SavePath = Folder.RingtoneFolder;
                    break;
                case ".jpg":
                case ".jpeg":
                case ".png":
                    info.Class = ResourceClass.Wallpaper;
                    info.Type = ResourceType.Image;
                    info.SavePath = Folder.WallPaperFolder;
                    break;
                case ".mp4":
                case ".m4v":
                case ".mov":
                    info.Class = ResourceClass.Resource;
                    info.Type = ResourceType.Video;
                    info.SavePath = Folder.VideoFolder;
                    break;
                default:
                    info.Class = ResourceClass.Resource;
                    info.Type = ResourceType.Other;
                    info.SavePath = Folder.DownloadFolder;
                    break;
            }
            return info;
        }

        /// <summary>The download address of a song, asked from the server by the song's code.</summary>
        public static string AnalyseSongAddressByCode(string code)
        {
            return GetContentStringFromUrl(string.Format(WebUrl.SongAddressUrl, HttpUtility.UrlEncode(code)), Encoding.UTF8, 20000).Trim();
        }

        /// <summary>A signature of the text: the MD5 of the text and the program's version, in hex.</summary>
        public static string GetSign(string text)
        {
            return Utility.BytesToHexStr(Utility.MD5(Encoding.UTF8.GetBytes((text ?? string.Empty) + GetSoftVersion())));
        }

        #endregion

        #region Text

        /// <summary>
        /// Fits text into a width of <paramref name="length"/> characters (a wide, non ASCII
        /// character counts as two when <paramref name="isWideDouble"/>): a longer text is cut, with
        /// "..." when <paramref name="isAddEllipsis"/>; a shorter one is padded with spaces when
        /// <paramref name="isPad"/> (on the left when <paramref name="isPadLeft"/>).
        /// </summary>
        public static string StringFormat(string text, int length, bool isAddEllipsis = true, bool isWideDouble = false, bool isPad = false, bool isPadLeft = false)
        {
            text = text ?? string.Empty;
            if (length <= 0)
                return text;
            int width = 0;
            foreach (char c in text)
                width += CharWidth(c, isWideDouble);
            if (width > length)
            {
                int room = isAddEllipsis ? Math.Max(0, length - 3) : length;
                StringBuilder sb = new StringBuilder();
                int used = 0;
                foreach (char c in text)
                {
                    int w = CharWidth(c, isWideDouble);
                    if (used + w > room)
                        break;
                    sb.Append(c);
                    used += w;
                }
                if (isAddEllipsis)
                    sb.Append("...");
                return sb.ToString();
            }
            if (isPad && width < length)
            {
                string pad = new string(' ', length - width);
                return isPadLeft ? pad + text : text + pad;
            }
            return text;
        }

        private static int CharWidth(char c, bool isWideDouble)
        {
            return isWideDouble && c > 0xFF ? 2 : 1;
        }

        public static string CutString(string text, int length, bool isAddEllipsis = true, bool isWideDouble = false, bool isPad = false, bool isPadLeft = false)
        {
            return StringFormat(text, length, isAddEllipsis, isWideDouble, isPad, isPadLeft);
        }

        public static string GetSubString(string text, int length, bool isAddEllipsis = true, bool isWideDouble = false)
        {
            return StringFormat(text, length, isAddEllipsis, isWideDouble);
        }

        /// <summary>The text between the first <paramref name="startMark"/> and the next <paramref name="endMark"/> ("" when not found).</summary>
        public static string GetSubString(string text, string startMark, string endMark)
        {
            if (string.IsNullOrEmpty(text))
                return string.Empty;
            int start = 0;
            if (!string.IsNullOrEmpty(startMark))
            {
                start = text.IndexOf(startMark, StringComparison.Ordinal);
                if (start < 0)
                    return string.Empty;
                start += startMark.Length;
            }
            if (string.IsNullOrEmpty(endMark))
                return text.Substring(start);
            int end = text.IndexOf(endMark, start, StringComparison.Ordinal);
            return end < 0 ? string.Empty : text.Substring(start, end - start);
        }

        /// <summary>The value of a database field: <paramref name="defaultValue"/> for null or DBNull.</summary>
        public static T GetValue<T>(object value, T defaultValue)
        {
            if (value == null || value is DBNull)
                return defaultValue;
            if (value is T)
                return (T)value;
            try
            {
                Type target = Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T);
                if (target.IsEnum)
                    return (T)Enum.ToObject(target, Convert.ToInt64(value, CultureInfo.InvariantCulture));
                return (T)Convert.ChangeType(value, target, CultureInfo.InvariantCulture);
            }
            catch (Exception)
            {
                return defaultValue;
            }
        }

        public static long ParseLong(string text)
        {
            long value;
            return long.TryParse((text ?? string.Empty).Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out value) ? value : 0;
        }

        /// <summary>The leading "major.minor" of a version as a number, e.g. "4.3.2" gives 4.3.</summary>
        public static double GetNumber(string version)
        {
            Match m = Regex.Match(version ?? string.Empty, @"\d+(\.\d+)?");
            double value;
            return m.Success && double.TryParse(m.Value, NumberStyles.Float, CultureInfo.InvariantCulture, out value) ? value : 0;
        }

        /// <summary>
        /// Compares the first <paramref name="parts"/> numbers of two versions: 1 when the first
        /// is newer, -1 when older, 0 when equal. Missing parts count as 0.
        /// </summary>
        public static int CompareVer(string ver1, string ver2, int parts)
        {
            string[] a = (ver1 ?? string.Empty).Trim().Split('.');
            string[] b = (ver2 ?? string.Empty).Trim().Split('.');
            for (int i = 0; i < parts; i++)
            {
                long x = i < a.Length ? LeadingNumber(a[i]) : 0;
                long y = i < b.Length ? LeadingNumber(b[i]) : 0;
                if (x > y)
                    return 1;
                if (x < y)
                    return -1;
            }
            return 0;
        }

        private static long LeadingNumber(string part)
        {
            Match m = Regex.Match(part, @"^\s*(\d+)");
            long value;
            return m.Success && long.TryParse(m.Groups[1].Value, out value) ? value : 0;
        }

        /// <summary>Seconds as m:ss, or h:mm:ss from an hour on.</summary>
        public static string FormatTime(long seconds)
        {
            if (seconds < 0)
                seconds = 0;
            TimeSpan ts = TimeSpan.FromSeconds(seconds);
            if (ts.TotalHours >= 1)
                return string.Format("{0}:{1:00}:{2:00}", (int)ts.TotalHours, ts.Minutes, ts.Seconds);
            return string.Format("{0:00}:{1:00}", ts.Minutes, ts.Seconds);
        }

        public static string FormatTime(double seconds)
        {
            return FormatTime((long)seconds);
        }

        public static string GetFileSizeStr(long size)
        {
            return Utility.FormatFileSize(size);
        }

        public static string GenerateGuid()
        {
            return Guid.NewGuid().ToString("N");
        }

        private static readonly char[] IllegalNameChars = { '\\', '/', ':', '*', '?', '"', '<', '>', '|' };

        /// <summary>The name with every character that a Windows file name cannot hold replaced by "_".</summary>
        public static string ReplaceWinIllegalName(string name)
        {
            if (string.IsNullOrEmpty(name))
                return name ?? string.Empty;
            StringBuilder sb = new StringBuilder(name.Length);
            foreach (char c in name)
                sb.Append(Array.IndexOf(IllegalNameChars, c) >= 0 || c < 32 ? '_' : c);
            return sb.ToString();
        }

        /// <summary>The path with the illegal characters of each of its names replaced (separators and the drive stay).</summary>
        public static string ReplaceWinIllegalPath(string path)
        {
            if (string.IsNullOrEmpty(path))
                return path ?? string.Empty;
            string prefix = string.Empty;
            string rest = path;
            if (rest.Length >= 2 && rest[1] == ':')
            {
                prefix = rest.Substring(0, 2);
                rest = rest.Substring(2);
            }
            StringBuilder sb = new StringBuilder(prefix);
            foreach (char c in rest)
                sb.Append(c == '\\' || c == '/' ? c : (Array.IndexOf(IllegalNameChars, c) >= 0 || c < 32 ? '_' : c));
            return sb.ToString();
        }

        /// <summary>A device name made fit for a file name.</summary>
        public static string Replace(string name)
        {
            return ReplaceWinIllegalName(name).Trim();
        }

        /// <summary>Plain text of an HTML fragment: tags dropped, line tags made line breaks, entities decoded.</summary>
        public static string ConvertHtmlToText(string html)
        {
            if (string.IsNullOrEmpty(html))
                return string.Empty;
            string text = Regex.Replace(html, @"<\s*(br|/p|/div|/li)\s*/?>", "\n", RegexOptions.IgnoreCase);
            text = Regex.Replace(text, @"<[^>]*>", string.Empty);
            return HttpUtility.HtmlDecode(text);
        }

        /// <summary>The ASCII letters and digits of the text, with the Chinese characters given as their pinyin.</summary>
        public static string GetEnglishString(string text)
        {
            return PinYinClass.GetPinYin(text ?? string.Empty, PinYinOptions.Default);
        }

        public static string GetPinYin(string text, PinYinOptions options)
        {
            return PinYinClass.GetPinYin(text ?? string.Empty, options);
        }

        public static string EncryptDES(string text, string key, string iv)
        {
            return Utility.EncryptDES(text, key, iv);
        }

        public static string DecryptDES(string text, string key, string iv)
        {
            return Utility.DecryptDES(text, key, iv);
        }

        /// <summary>Text kept as Base64 of UTF-8 read back; text that is not Base64 is returned as it is.</summary>
        public static string DecryptoString(string text)
        {
            if (string.IsNullOrEmpty(text))
                return string.Empty;
            try
            {
                return Encoding.UTF8.GetString(Convert.FromBase64String(text));
            }
            catch (FormatException)
            {
                return text;
            }
        }

        /// <summary>A named colour ("Global.Font.Col" and the like read from the program settings as R,G,B or #RRGGBB).</summary>
        public static Color GetColor(string name)
        {
            string value = IniClass.GetIniSectionKey("Color", name, AppSetting.GetConfigIni());
            if (value.Length > 0)
            {
                try
                {
                    string[] parts = value.Split(',');
                    if (parts.Length == 3)
                        return Color.FromArgb(int.Parse(parts[0].Trim()), int.Parse(parts[1].Trim()), int.Parse(parts[2].Trim()));
                    return ColorTranslator.FromHtml(value);
                }
                catch (Exception)
                {
                }
            }
            return SystemColors.ControlText;
        }

        #endregion

        #region Files

        public static string GetTempFolder()
        {
            Folder.CheckFolder(Folder.TempFolder);
            return Folder.TempFolder;
        }

        public static string AppDataTempPath
        {
            get { return GetTempFolder(); }
        }

        public static string GetTempFilePath()
        {
            return Folder.GetTempFilePath();
        }

        /// <summary>The folder of the program's own web pages.</summary>
        public static string PrefixPath
        {
            get { return Path.Combine(Folder.AppFolder, "Html"); }
        }

        public static bool IsExistDir(string path)
        {
            try { return !string.IsNullOrEmpty(path) && Directory.Exists(path); }
            catch (Exception) { return false; }
        }

        public static bool IsExistFile(string path)
        {
            try { return !string.IsNullOrEmpty(path) && File.Exists(path); }
            catch (Exception) { return false; }
        }

        public static string GetFileExtensionName(string path)
        {
            return (Path.GetExtension(path ?? string.Empty) ?? string.Empty).ToLowerInvariant();
        }

        public static string GetFileNameWithoutExt(string path)
        {
            return Path.GetFileNameWithoutExtension(path ?? string.Empty);
        }

        /// <summary>A path for the file in the folder that no file uses yet: "name (1).ext", "name (2).ext", ...</summary>
        public static string GetNewFilePath(string folder, string fileName)
        {
            return GetSafetyPath(Path.Combine(folder, ReplaceWinIllegalName(fileName)));
        }

        public static string GetSafetyPath(string path)
        {
            if (string.IsNullOrEmpty(path) || (!File.Exists(path) && !Directory.Exists(path)))
                return path;
            string dir = Path.GetDirectoryName(path);
            string name = Path.GetFileNameWithoutExtension(path);
            string ext = Path.GetExtension(path);
            for (int i = 1; ; i++)
            {
                string candidate = Path.Combine(dir, string.Format("{0} ({1}){2}", name, i, ext));
                if (!File.Exists(candidate) && !Directory.Exists(candidate))
                    return candidate;
            }
        }

        public static Encoding GetFileEncoding(string path)
        {
            return Utility.CheckFileEncoding(path);
        }

        /// <summary>The folder the lyric files are kept in.</summary>
        private static string LrcFolder
        {
            get { return Path.Combine(Folder.DocumentFolder, "Lyrics"); }
        }

        /// <summary>Where a downloaded lyric of the song is saved: "artist - title.lrc" in the lyrics folder.</summary>
        public static string BuildLrcPath(string[] artists, string title, int musicId)
        {
            Folder.CheckFolder(LrcFolder);
            string artist = artists == null ? string.Empty : string.Join(",", Array.FindAll(artists, a => !string.IsNullOrEmpty(a)));
            string name = artist.Length > 0 ? artist + " - " + title : title;
            if (string.IsNullOrEmpty(name))
                name = musicId.ToString(CultureInfo.InvariantCulture);
            return Path.Combine(LrcFolder, ReplaceWinIllegalName(name) + ".lrc");
        }

        /// <summary>
        /// The lyric file of a song that exists: beside the song with the same name, or in the
        /// lyrics folder by artist and title, or by the song's id ("" when there is none).
        /// </summary>
        public static string GetLrcPath(string[] artists, string title, int musicId, string filePath)
        {
            List<string> candidates = new List<string>();
            if (!string.IsNullOrEmpty(filePath))
                candidates.Add(Path.ChangeExtension(filePath, ".lrc"));
            candidates.Add(BuildLrcPath(artists, title, musicId));
            if (musicId > 0)
                candidates.Add(Path.Combine(LrcFolder, musicId.ToString(CultureInfo.InvariantCulture) + ".lrc"));
            foreach (string c in candidates)
            {
                if (File.Exists(c))
                    return c;
            }
            return string.Empty;
        }

        #endregion

        #region Time

        private static readonly DateTime PhoneEpoch = new DateTime(2001, 1, 1, 0, 0, 0, DateTimeKind.Utc);

        /// <summary>A time as the phone keeps it: seconds since 2001-01-01 UTC.</summary>
        public static long ConvertToPhoneTime(DateTime time)
        {
            return (long)(time.ToUniversalTime() - PhoneEpoch).TotalSeconds;
        }

        /// <summary>The local time of a phone time (seconds since 2001-01-01 UTC).</summary>
        public static DateTime ConvertToPcTime(long seconds)
        {
            return PhoneEpoch.AddSeconds(seconds).ToLocalTime();
        }

        #endregion

        #region Images and fonts

        /// <summary>An image read from a file without keeping the file open (null when it is no image).</summary>
        public static Image ImageFromFile(string path)
        {
            return Utility.GetImageFormFile(path);
        }

        /// <summary>A font of the family, or of the default family when it is not installed.</summary>
        public static Font CreateFont(string familyName, float size, FontStyle style)
        {
            try
            {
                if (!string.IsNullOrEmpty(familyName))
                {
                    Font font = new Font(familyName, size, style);
                    if (string.Equals(font.Name, familyName, StringComparison.OrdinalIgnoreCase))
                        return font;
                    font.Dispose();
                }
            }
            catch (Exception)
            {
            }
            return new Font(SystemFonts.DefaultFont.FontFamily, size, style);
        }

        /// <summary>Shows the (animated) image in the picture box, centred in the box's parent.</summary>
        public static void SetImageLocation(PictureBox pb, Image img)
        {
            if (pb == null)
                return;
            pb.Image = img;
            if (img == null)
                return;
            pb.Size = img.Size;
            if (pb.Parent != null)
                pb.Location = new Point((pb.Parent.ClientSize.Width - pb.Width) / 2, (pb.Parent.ClientSize.Height - pb.Height) / 2);
        }

        /// <summary>The image scaled to fit the size (keeping its shape when <paramref name="keepRatio"/>).</summary>
        public static Image ResizeImage(Image img, Size size, bool keepRatio, bool onlyShrink)
        {
            if (img == null)
                return null;
            if (onlyShrink && img.Width <= size.Width && img.Height <= size.Height)
                return new Bitmap(img);
            return Utility.GetThumbnail(img, size, keepRatio);
        }

        /// <summary>The image cut to a circle of the given diameter.</summary>
        public static Image GetCircleIcon(Image img, int diameter)
        {
            if (img == null || diameter <= 0)
                return img;
            Bitmap bmp = new Bitmap(diameter, diameter, PixelFormat.Format32bppArgb);
            using (Graphics g = Graphics.FromImage(bmp))
            using (GraphicsPath path = new GraphicsPath())
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                path.AddEllipse(0, 0, diameter - 1, diameter - 1);
                g.SetClip(path);
                g.DrawImage(img, new Rectangle(0, 0, diameter, diameter));
            }
            return bmp;
        }

        /// <summary>Saves the image to the file in the format its extension names.</summary>
        public static void ImageToWrite(Image img, string path)
        {
            if (img == null || string.IsNullOrEmpty(path))
                return;
            Utility.SaveImage(img, path, Utility.ImageFormatFromExtension(path));
        }

        /// <summary>Saves the image as a PNG file of its own size (the phone's thumbnails).</summary>
        public static void ImageToCPBitmap(Image img, string path)
        {
            if (img == null || string.IsNullOrEmpty(path))
                return;
            Utility.SaveImage(img, path, ImageFormat.Png);
        }

        /// <summary>The images of the files side by side in one image (files that are no image are left out).</summary>
        public static Image ImagesMerge(string[] files)
        {
            List<Image> images = new List<Image>();
            foreach (string f in files ?? new string[0])
            {
                Image img = ImageFromFile(f);
                if (img != null)
                    images.Add(img);
            }
            if (images.Count == 0)
                return null;
            int width = 0, height = 0;
            foreach (Image img in images)
            {
                width += img.Width;
                height = Math.Max(height, img.Height);
            }
            Bitmap bmp = new Bitmap(width, height, PixelFormat.Format32bppArgb);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                int x = 0;
                foreach (Image img in images)
                {
                    g.DrawImage(img, x, (height - img.Height) / 2, img.Width, img.Height);
                    x += img.Width;
                    img.Dispose();
                }
            }
            return bmp;
        }

        /// <summary>The GPS position (latitude, longitude) of a photo's EXIF data; null when it has none.</summary>
        public static double[] GetImageGPS(Image img)
        {
            if (img == null)
                return null;
            try
            {
                // EXIF tags: 1 = latitude ref (N/S), 2 = latitude, 3 = longitude ref (E/W), 4 = longitude.
                List<int> ids = new List<int>(img.PropertyIdList);
                if (!ids.Contains(2) || !ids.Contains(4))
                    return null;
                double lat = ExifDegrees(img.GetPropertyItem(2).Value);
                double lon = ExifDegrees(img.GetPropertyItem(4).Value);
                if (ids.Contains(1) && Encoding.ASCII.GetString(img.GetPropertyItem(1).Value).StartsWith("S"))
                    lat = -lat;
                if (ids.Contains(3) && Encoding.ASCII.GetString(img.GetPropertyItem(3).Value).StartsWith("W"))
                    lon = -lon;
                return new[] { lat, lon };
            }
            catch (Exception)
            {
                return null;
            }
        }

        private static double ExifDegrees(byte[] v)
        {
            double result = 0;
            double[] scale = { 1, 60, 3600 };
            for (int i = 0; i < 3 && v.Length >= (i + 1) * 8; i++)
            {
                uint num = BitConverter.ToUInt32(v, i * 8);
                uint den = BitConverter.ToUInt32(v, i * 8 + 4);
                if (den != 0)
                    result += (double)num / den / scale[i];
            }
            return result;
        }

        #endregion
    }
}
