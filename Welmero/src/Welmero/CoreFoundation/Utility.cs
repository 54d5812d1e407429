using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using ICSharpCode.SharpZipLib.Zip;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Web;
using System.Windows.Forms;

namespace Welmero.CoreFoundation
{
    /// <summary>Memory figures of the machine, in bytes.</summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct MEMORY_INFO
    {
        public uint dwLength;
        public uint dwMemoryLoad;
        public ulong dwTotalPhys;
        public ulong dwAvailPhys;
        public ulong dwTotalPageFile;
        public ulong dwAvailPageFile;
        public ulong dwTotalVirtual;
        public ulong dwAvailVirtual;
    }

    /// <summary>Helpers of the program: reflection, zip files, images, files, query strings, encryption.</summary>
    public static partial class Utility
    {
        /// <summary>How <see cref="tbCallByName"/> reaches the member.</summary>
        public enum enmCallType
        {
            Get = 0,
            Set = 1,
            tbInvokeMethod = 2
        }

        #region Keys

        /// <summary>Index of the key pair used for the data the program sends to its server.</summary>
        public const int KeyToken = 1;

        /// <summary>DES keys (8 characters) of the data exchanged with the program's server, by index.</summary>
        public static readonly string[] KeyArray = { "wLm0Rk01", "wLm0Rk02", "wLm0Rk03", "wLm0Rk04" };

        /// <summary>DES initial vectors that go with <see cref="KeyArray"/>.</summary>
        public static readonly string[] IVArray = { "wLm0Iv01", "wLm0Iv02", "wLm0Iv03", "wLm0Iv04" };

        /// <summary>The key list of <see cref="Encrypt"/>: the same keys as <see cref="KeyArray"/>.</summary>
        public static string[] KeyList
        {
            get { return KeyArray; }
        }

        #endregion

        #region Reflection

        private static readonly Dictionary<string, Assembly> LoadedAssemblies = new Dictionary<string, Assembly>(StringComparer.OrdinalIgnoreCase);

        /// <summary>Loads an assembly from a file (once per path); null when it cannot be loaded.</summary>
        public static Assembly LoadAssmebly(string path)
        {
            if (string.IsNullOrEmpty(path))
                return null;
            lock (LoadedAssemblies)
            {
                Assembly asm;
                if (LoadedAssemblies.TryGetValue(path, out asm))
                    return asm;
                try
                {
                    asm = Assembly.LoadFrom(path);
                    LoadedAssemblies[path] = asm;
                    return asm;
                }
                catch (Exception ex)
                {
                    Common.LogException("LoadAssmebly " + path + ": " + ex.Message);
                    return null;
                }
            }
        }

        /// <summary>The type of the assembly whose full name or name is <paramref name="className"/>.</summary>
        private static Type FindType(Assembly asm, string className)
        {
            if (asm == null || string.IsNullOrEmpty(className))
                return null;
            Type t = asm.GetType(className, false, true);
            if (t != null)
                return t;
            Type[] types;
            try
            {
                types = asm.GetTypes();
            }
            catch (ReflectionTypeLoadException ex)
            {
                types = Array.FindAll(ex.Types, x => x != null);
            }
            foreach (Type x in types)
            {
                if (string.Equals(x.Name, className, StringComparison.OrdinalIgnoreCase) || string.Equals(x.FullName, className, StringComparison.OrdinalIgnoreCase))
                    return x;
            }
            return null;
        }

        /// <summary>Makes an object of the class of the assembly with the constructor that fits the arguments.</summary>
        public static object LoadClass(Assembly asm, string className, object[] args)
        {
            Type t = FindType(asm, className);
            if (t == null)
            {
                Common.LogException("LoadClass: no class " + className);
                return null;
            }
            try
            {
                return Activator.CreateInstance(t, args ?? new object[0]);
            }
            catch (Exception ex)
            {
                Common.LogException("LoadClass " + className + ": " + ex);
                return null;
            }
        }

        public static object LoadClass(string dllFile, string className, object[] args)
        {
            return LoadClass(LoadAssmebly(dllFile), className, args);
        }

        /// <summary>Gets or sets a property, or calls a method, of the object by name (null when it cannot).</summary>
        public static object tbCallByName(object obj, string name, enmCallType callType, object[] args)
        {
            if (obj == null || string.IsNullOrEmpty(name))
                return null;
            Type t = obj as Type ?? obj.GetType();
            object target = obj is Type ? null : obj;
            const BindingFlags flags = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Static | BindingFlags.IgnoreCase;
            try
            {
                switch (callType)
                {
                    case enmCallType.Get:
                        {
                            PropertyInfo p = t.GetProperty(name, flags);
                            if (p != null)
                                return p.GetValue(target, args != null && args.Length > 0 ? args : null);
                            FieldInfo f = t.GetField(name, flags);
                            return f == null ? null : f.GetValue(target);
                        }
                    case enmCallType.Set:
                        {
                            object value = args != null && args.Length > 0 ? args[args.Length - 1] : null;
                            PropertyInfo p = t.GetProperty(name, flags);
                            if (p != null)
                            {
                                p.SetValue(target, value, null);
                                return null;
                            }
                            FieldInfo f = t.GetField(name, flags);
                            if (f != null)
                                f.SetValue(target, value);
                            return null;
                        }
                    default:
                        return t.InvokeMember(name, flags | BindingFlags.InvokeMethod, null, target, args ?? new object[0]);
                }
            }
            catch (Exception ex)
            {
                Common.LogException("tbCallByName " + t.FullName + "." + name + ": " + ex);
                return null;
            }
        }

        /// <summary>
        /// Calls the shared method (or reads the shared property) <paramref name="memberName"/> of
        /// the class <paramref name="className"/> of the assembly. When the names are given the
        /// other way round, that works too.
        /// </summary>
        public static object tbCallSharedFunctionByName(Assembly asm, string className, string memberName, object[] args)
        {
            Type t = FindType(asm, className);
            string member = memberName;
            if (t == null)
            {
                t = FindType(asm, memberName);
                member = className;
            }
            if (t == null)
            {
                Common.LogException("tbCallSharedFunctionByName: no class " + className + "/" + memberName);
                return null;
            }
            return tbCallByName(t, member, t.GetProperty(member, BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Static | BindingFlags.IgnoreCase) != null ? enmCallType.Get : enmCallType.tbInvokeMethod, args);
        }

        /// <summary>
        /// Joins <paramref name="method"/> of <paramref name="target"/> to each event of
        /// <paramref name="dllObject"/> (or, when it is null, of the shared object the class gives)
        /// whose handler type the method fits.
        /// </summary>
        public static void tbCallEvent(Assembly asm, string className, string memberName, object dllObject, object target, string method)
        {
            object source = dllObject ?? tbCallSharedFunctionByName(asm, className, memberName, null);
            if (source == null || target == null || string.IsNullOrEmpty(method))
                return;
            foreach (EventInfo ev in source.GetType().GetEvents())
            {
                Delegate d = Delegate.CreateDelegate(ev.EventHandlerType, target, method, true, false);
                if (d != null)
                    ev.AddEventHandler(source, d);
            }
        }

        #endregion

        #region Zip

        /// <summary>
        /// Unpacks the zip file into the folder; with <paramref name="entries"/> only the entries
        /// under those paths. Returns how many files were written (0 when the file is no zip).
        /// </summary>
        public static int unzip(string zipFile, string destFolder)
        {
            return unzip(zipFile, destFolder, null, true, true);
        }

        public static int unzip(string zipFile, string destFolder, string[] entries)
        {
            return unzip(zipFile, destFolder, entries, true, true);
        }

        /// <param name="keepPath">Keep the entries' folders (else every file goes straight into the folder).</param>
        /// <param name="overwrite">Replace files that exist (else they are left as they are).</param>
        public static int unzip(string zipFile, string destFolder, string[] entries, bool keepPath, bool overwrite)
        {
            int count = 0;
            try
            {
                if (!File.Exists(zipFile))
                    return 0;
                Directory.CreateDirectory(destFolder);
                string root = Path.GetFullPath(destFolder);
                using (ZipFile zip = new ZipFile(zipFile))
                {
                    foreach (ZipEntry entry in zip)
                    {
                        string name = entry.Name.Replace('\\', '/');
                        if (!EntryWanted(name, entries))
                            continue;
                        string relative = keepPath ? name : Path.GetFileName(name);
                        if (relative.Length == 0)
                            continue;
                        string target = Path.GetFullPath(Path.Combine(root, relative.Replace('/', Path.DirectorySeparatorChar)));
                        if (!target.StartsWith(root, StringComparison.Ordinal))
                            continue;
                        if (entry.IsDirectory)
                        {
                            Directory.CreateDirectory(target);
                            continue;
                        }
                        Directory.CreateDirectory(Path.GetDirectoryName(target));
                        if (File.Exists(target) && !overwrite)
                            continue;
                        using (Stream input = zip.GetInputStream(entry))
                        using (FileStream output = File.Create(target))
                            input.CopyTo(output);
                        count++;
                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException("unzip " + zipFile + ": " + ex.Message);
            }
            return count;
        }

        private static bool EntryWanted(string name, string[] entries)
        {
            if (entries == null || entries.Length == 0)
                return true;
            foreach (string e in entries)
            {
                if (string.IsNullOrEmpty(e))
                    return true;
                string prefix = e.Replace('\\', '/').TrimEnd('/');
                if (name.Equals(prefix, StringComparison.OrdinalIgnoreCase) || name.StartsWith(prefix + "/", StringComparison.OrdinalIgnoreCase))
                    return true;
            }
            return false;
        }

        /// <summary>Whether the zip file holds the entry (or a folder of that name).</summary>
        public static bool zipContains(string zipFile, string entryName)
        {
            try
            {
                if (!File.Exists(zipFile))
                    return false;
                using (ZipFile zip = new ZipFile(zipFile))
                {
                    string wanted = (entryName ?? string.Empty).Replace('\\', '/').TrimEnd('/');
                    foreach (ZipEntry entry in zip)
                    {
                        string name = entry.Name.Replace('\\', '/').TrimEnd('/');
                        if (name.Equals(wanted, StringComparison.OrdinalIgnoreCase) || name.StartsWith(wanted + "/", StringComparison.OrdinalIgnoreCase))
                            return true;
                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException("zipContains " + zipFile + ": " + ex.Message);
            }
            return false;
        }

        /// <summary>Packs a file or a folder (with its sub folders) into a zip file.</summary>
        public static bool PackFiles(string source, string zipFile)
        {
            try
            {
                if (File.Exists(zipFile))
                    File.Delete(zipFile);
                string dir = Path.GetDirectoryName(Path.GetFullPath(zipFile));
                Directory.CreateDirectory(dir);
                if (Directory.Exists(source))
                {
                    new FastZip().CreateZip(zipFile, source, true, null);
                    return true;
                }
                if (File.Exists(source))
                {
                    using (ZipFile zip = ZipFile.Create(zipFile))
                    {
                        zip.BeginUpdate();
                        zip.Add(source, Path.GetFileName(source));
                        zip.CommitUpdate();
                    }
                    return true;
                }
            }
            catch (Exception ex)
            {
                Common.LogException("PackFiles " + source + ": " + ex.Message);
            }
            return false;
        }

        /// <summary>
        /// Unpacks a downloaded upgrade package into the upgrade folder when it is a zip file
        /// that holds files; true when the folder then holds the upgrade.
        /// </summary>
        public static bool CheckUpgradeFile(string zipFile, string upgradeFolder, string currentVersion, string entry)
        {
            if (!File.Exists(zipFile))
                return false;
            string[] entries = string.IsNullOrEmpty(entry) ? null : new[] { entry };
            return unzip(zipFile, upgradeFolder, entries, true, true) > 0;
        }

        #endregion

        #region Encryption and hashes

        private static DESCryptoServiceProvider CreateDes(string key, string iv)
        {
            DESCryptoServiceProvider des = new DESCryptoServiceProvider();
            des.Key = KeyBytes(key);
            des.IV = KeyBytes(string.IsNullOrEmpty(iv) ? key : iv);
            return des;
        }

        private static byte[] KeyBytes(string key)
        {
            byte[] bytes = new byte[8];
            byte[] src = Encoding.UTF8.GetBytes(key ?? string.Empty);
            Array.Copy(src, bytes, Math.Min(8, src.Length));
            return bytes;
        }

        /// <summary>DES (CBC) of the UTF-8 text, as Base64.</summary>
        public static string EncryptDES(string text, string key, string iv)
        {
            try
            {
                using (DESCryptoServiceProvider des = CreateDes(key, iv))
                using (ICryptoTransform enc = des.CreateEncryptor())
                {
                    byte[] data = Encoding.UTF8.GetBytes(text ?? string.Empty);
                    return Convert.ToBase64String(enc.TransformFinalBlock(data, 0, data.Length));
                }
            }
            catch (Exception ex)
            {
                Common.LogException("EncryptDES: " + ex.Message);
                return string.Empty;
            }
        }

        /// <summary>The text of <see cref="EncryptDES"/>'s output ("" when it is not such).</summary>
        public static string DecryptDES(string text, string key, string iv)
        {
            try
            {
                using (DESCryptoServiceProvider des = CreateDes(key, iv))
                using (ICryptoTransform dec = des.CreateDecryptor())
                {
                    byte[] data = Convert.FromBase64String((text ?? string.Empty).Replace(' ', '+'));
                    return Encoding.UTF8.GetString(dec.TransformFinalBlock(data, 0, data.Length));
                }
            }
            catch (Exception ex)
            {
                Common.LogException("DecryptDES: " + ex.Message);
                return string.Empty;
            }
        }

        /// <summary><see cref="EncryptDES"/> made safe for a query string.</summary>
        public static string Encrypt(string text, string key, string iv)
        {
            return HttpUtility.UrlEncode(EncryptDES(text, key, iv));
        }

        /// <summary>The text made safe for a query string.</summary>
        public static string Encode(string text)
        {
            return HttpUtility.UrlEncode(text ?? string.Empty);
        }

        public static byte[] MD5(byte[] data)
        {
            using (MD5 md5 = System.Security.Cryptography.MD5.Create())
                return md5.ComputeHash(data ?? new byte[0]);
        }

        public static byte[] MD5(string text)
        {
            return MD5(Encoding.UTF8.GetBytes(text ?? string.Empty));
        }

        public static string BytesToHexStr(byte[] data)
        {
            if (data == null)
                return string.Empty;
            StringBuilder sb = new StringBuilder(data.Length * 2);
            foreach (byte b in data)
                sb.Append(b.ToString("x2"));
            return sb.ToString();
        }

        #endregion

        #region Web and text

        public static string GetContentStringFromUrl(string url, Encoding encoding)
        {
            return Http.Get(url, encoding, 30000);
        }

        public static string GetContentStringFromUrl(string url, Encoding encoding, int timeout)
        {
            return Http.Get(url, encoding, timeout);
        }

        /// <summary>
        /// The value of <paramref name="name"/> in a query ("a=1&amp;b=2", or a whole address) that
        /// follows <paramref name="queryStart"/> (the server's address or a marker such as
        /// "query/", where it stands before the first pair) and its "?"; "" when it is not there.
        /// </summary>
        public static string GetParamValueFromQuery(string name, string query, string queryStart = "", bool isUrlDecode = false)
        {
            if (string.IsNullOrEmpty(query) || name == null)
                return string.Empty;
            string q = query;
            int firstPair = q.IndexOf('=') < 0 ? q.Length : q.IndexOf('=');
            int at = string.IsNullOrEmpty(queryStart) ? -1 : q.IndexOf(queryStart, 0, firstPair, StringComparison.OrdinalIgnoreCase);
            if (at >= 0)
                q = q.Substring(at + queryStart.Length);
            int mark = q.IndexOf('?');
            if (mark >= 0)
                q = q.Substring(mark + 1);
            foreach (string pair in q.Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries))
            {
                int eq = pair.IndexOf('=');
                string key = eq < 0 ? pair : pair.Substring(0, eq);
                if (!string.Equals(key.Trim(), name, StringComparison.OrdinalIgnoreCase))
                    continue;
                string value = eq < 0 ? string.Empty : pair.Substring(eq + 1);
                int hash = value.IndexOf('#');
                if (hash >= 0)
                    value = value.Substring(0, hash);
                return isUrlDecode ? HttpUtility.UrlDecode(value) : value;
            }
            return string.Empty;
        }

        /// <summary>Whether the address belongs to one of the advertisement sites (by host or prefix).</summary>
        public static bool CheckIfAdvertisementSite(string url, List<string> sites)
        {
            if (string.IsNullOrEmpty(url) || sites == null)
                return false;
            string lower = url.ToLowerInvariant();
            foreach (string site in sites)
            {
                if (!string.IsNullOrEmpty(site) && lower.Contains(site.ToLowerInvariant()))
                    return true;
            }
            return false;
        }

        /// <summary>Which net disk a share address belongs to, by its host; None for any other address.</summary>
        public static NetDiskSource CheckUrlIsNetDisk(string url)
        {
            if (string.IsNullOrEmpty(url))
                return NetDiskSource.None;
            string host;
            try
            {
                host = new Uri(url).Host.ToLowerInvariant();
            }
            catch (UriFormatException)
            {
                return NetDiskSource.None;
            }
            if (host.Contains("115."))
                return NetDiskSource.DiskGo115;
            if (host.Contains("xunlei") || host.Contains("kuai."))
                return NetDiskSource.DiskXunLei;
            if (host.Contains("vdisk"))
                return NetDiskSource.VDisk;
            if (host.Contains("skydrive") || host.Contains("onedrive"))
                return NetDiskSource.SkyDrive;
            return NetDiskSource.None;
        }

        /// <summary>
        /// The records of a web answer made of lines "key=value" with empty lines between
        /// records (or one "key=value&amp;key=value" record a line).
        /// </summary>
        public static List<Dictionary<string, string>> GetDictsFromWebContent(string content)
        {
            List<Dictionary<string, string>> result = new List<Dictionary<string, string>>();
            if (string.IsNullOrEmpty(content))
                return result;
            Dictionary<string, string> current = null;
            foreach (string raw in content.Replace("\r", string.Empty).Split('\n'))
            {
                string line = raw.Trim();
                if (line.Length == 0)
                {
                    current = null;
                    continue;
                }
                if (current == null)
                {
                    current = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                    result.Add(current);
                }
                foreach (string pair in line.Split('&'))
                {
                    int eq = pair.IndexOf('=');
                    if (eq > 0)
                        current[pair.Substring(0, eq).Trim()] = HttpUtility.UrlDecode(pair.Substring(eq + 1));
                }
                if (line.Contains("&"))
                    current = null;
            }
            return result;
        }

        /// <summary>The text between &lt;key&gt; and &lt;/key&gt; in the content ("" when not there).</summary>
        public static string SearchXmlByKey(string content, string key)
        {
            if (string.IsNullOrEmpty(content) || string.IsNullOrEmpty(key))
                return string.Empty;
            string tag = key.Trim('<', '>', '/');
            string open = "<" + tag + ">";
            string close = "</" + tag + ">";
            int start = content.IndexOf(open, StringComparison.Ordinal);
            if (start < 0)
                return string.Empty;
            start += open.Length;
            int end = content.IndexOf(close, start, StringComparison.Ordinal);
            return end < 0 ? string.Empty : content.Substring(start, end - start);
        }

        public static string GetSubString(string text, int length, bool isAddEllipsis = true, bool isWideDouble = false)
        {
            return Common.StringFormat(text, length, isAddEllipsis, isWideDouble);
        }

        /// <summary>Length of a text (0 for null).</summary>
        public static int SafeGetLength(object value)
        {
            if (value == null)
                return 0;
            string s = value as string;
            if (s != null)
                return s.Length;
            ICollection c = value as ICollection;
            if (c != null)
                return c.Count;
            return value.ToString().Length;
        }

        public static string ReplaceWinIllegalName(string name)
        {
            return Common.ReplaceWinIllegalName(name);
        }

        /// <summary>Sizes as "12 B", "1.5 KB", "3.25 MB", "1.02 GB".</summary>
        public static string FormatFileSize(double size)
        {
            if (size < 0)
                size = 0;
            string[] units = { "B", "KB", "MB", "GB", "TB" };
            int unit = 0;
            while (size >= 1024 && unit < units.Length - 1)
            {
                size /= 1024;
                unit++;
            }
            return unit == 0 ? string.Format(CultureInfo.InvariantCulture, "{0:0} {1}", size, units[unit]) : string.Format(CultureInfo.InvariantCulture, "{0:0.##} {1}", size, units[unit]);
        }

        /// <summary>Seconds as mm:ss, or h:mm:ss from an hour on.</summary>
        public static string FormatDuration(long seconds)
        {
            return Common.FormatTime(seconds);
        }

        #endregion

        #region Files

        public static bool FileIsExists(string path)
        {
            return Common.IsExistFile(path);
        }

        public static string GetFileName(string path)
        {
            if (string.IsNullOrEmpty(path))
                return string.Empty;
            return path.Substring(path.LastIndexOfAny(new[] { '/', '\\' }) + 1);
        }

        /// <summary>The path of the package a download task writes.</summary>
        public static string GetIpaPath(MultiThreadDownloadItemInfo info)
        {
            return info == null ? string.Empty : info.FilePath;
        }

        /// <summary>
        /// The encoding of a text file: the one its byte order mark names, else UTF-8 when its
        /// bytes are valid UTF-8, else the system's code page.
        /// </summary>
        public static Encoding CheckFileEncoding(string path)
        {
            try
            {
                byte[] data = File.ReadAllBytes(path);
                if (data.Length >= 3 && data[0] == 0xEF && data[1] == 0xBB && data[2] == 0xBF)
                    return Encoding.UTF8;
                if (data.Length >= 2 && data[0] == 0xFF && data[1] == 0xFE)
                    return Encoding.Unicode;
                if (data.Length >= 2 && data[0] == 0xFE && data[1] == 0xFF)
                    return Encoding.BigEndianUnicode;
                try
                {
                    new UTF8Encoding(false, true).GetString(data);
                    return Encoding.UTF8;
                }
                catch (DecoderFallbackException)
                {
                    return Encoding.Default;
                }
            }
            catch (Exception)
            {
                return Encoding.Default;
            }
        }

        #endregion

        #region Images

        /// <summary>An image read from a file without keeping the file open (null when it is no image).</summary>
        public static Image GetImageFormFile(string path)
        {
            if (string.IsNullOrEmpty(path) || !File.Exists(path))
                return null;
            try
            {
                using (MemoryStream ms = new MemoryStream(File.ReadAllBytes(path)))
                using (Image img = Image.FromStream(ms))
                    return new Bitmap(img);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public static Image ImageFromFile(string path)
        {
            return GetImageFormFile(path);
        }

        public static Image LoadImageNoLocker(string path)
        {
            return GetImageFormFile(path);
        }

        /// <summary>The image scaled into the size; keeping its shape (centred on a clear ground) when <paramref name="keepRatio"/>.</summary>
        public static Image GetThumbnail(Image img, Size size, bool keepRatio = true, bool isStretchSmall = true)
        {
            if (img == null || size.Width <= 0 || size.Height <= 0)
                return img;
            Rectangle dest = new Rectangle(Point.Empty, size);
            if (keepRatio)
            {
                double scale = Math.Min((double)size.Width / img.Width, (double)size.Height / img.Height);
                if (!isStretchSmall && scale > 1)
                    scale = 1;
                int w = Math.Max(1, (int)Math.Round(img.Width * scale));
                int h = Math.Max(1, (int)Math.Round(img.Height * scale));
                dest = new Rectangle((size.Width - w) / 2, (size.Height - h) / 2, w, h);
            }
            Bitmap bmp = new Bitmap(size.Width, size.Height, PixelFormat.Format32bppArgb);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                g.SmoothingMode = SmoothingMode.HighQuality;
                g.PixelOffsetMode = PixelOffsetMode.HighQuality;
                g.Clear(Color.Transparent);
                g.DrawImage(img, dest);
            }
            return bmp;
        }

        public static Image GetThumbnailImage(Image img, Size size)
        {
            return GetThumbnail(img, size, true);
        }

        /// <summary>Writes a thumbnail of the image file into another file (same format as its extension).</summary>
        public static bool CreateThumbnail(string sourceFile, string destFile, Size size, bool keepRatio)
        {
            using (Image img = GetImageFormFile(sourceFile))
            {
                if (img == null)
                    return false;
                using (Image thumb = GetThumbnail(img, size, keepRatio))
                    return SaveImage(thumb, destFile, ImageFormatFromExtension(destFile));
            }
        }

        /// <summary>The photo turned upright as its EXIF orientation says.</summary>
        public static Image AdjustImage(Image img)
        {
            if (img == null)
                return null;
            const int OrientationId = 0x0112;
            if (Array.IndexOf(img.PropertyIdList, OrientationId) < 0)
                return img;
            RotateFlipType flip;
            switch (img.GetPropertyItem(OrientationId).Value[0])
            {
                case 2: flip = RotateFlipType.RotateNoneFlipX; break;
                case 3: flip = RotateFlipType.Rotate180FlipNone; break;
                case 4: flip = RotateFlipType.Rotate180FlipX; break;
                case 5: flip = RotateFlipType.Rotate90FlipX; break;
                case 6: flip = RotateFlipType.Rotate90FlipNone; break;
                case 7: flip = RotateFlipType.Rotate270FlipX; break;
                case 8: flip = RotateFlipType.Rotate270FlipNone; break;
                default: return img;
            }
            img.RotateFlip(flip);
            img.RemovePropertyItem(OrientationId);
            return img;
        }

        internal static ImageFormat ImageFormatFromExtension(string path)
        {
            switch ((Path.GetExtension(path) ?? string.Empty).ToLowerInvariant())
            {
                case ".jpg":
                case ".jpeg":
                    return ImageFormat.Jpeg;
                case ".bmp":
                    return ImageFormat.Bmp;
                case ".gif":
                    return ImageFormat.Gif;
                default:
                    return ImageFormat.Png;
            }
        }

        public static bool SaveImage(Image img, string path, ImageFormat format)
        {
            if (img == null || string.IsNullOrEmpty(path))
                return false;
            try
            {
                string dir = Path.GetDirectoryName(Path.GetFullPath(path));
                Directory.CreateDirectory(dir);
                using (Bitmap copy = new Bitmap(img))
                    copy.Save(path, format);
                return true;
            }
            catch (Exception ex)
            {
                Common.LogException("SaveImage " + path + ": " + ex.Message);
                return false;
            }
        }

        /// <summary>One image holding the images one after another (each one frame of a GIF strip).</summary>
        public static Image CreateGifImage(Image[] images)
        {
            return Common.ImagesMerge(SaveTemp(images));
        }

        private static string[] SaveTemp(Image[] images)
        {
            List<string> files = new List<string>();
            foreach (Image img in images ?? new Image[0])
            {
                string f = Folder.GetTempFilePath() + ".png";
                if (SaveImage(img, f, ImageFormat.Png))
                    files.Add(f);
            }
            return files.ToArray();
        }

        public static void AddImageFromResource(ImageList.ImageCollection images, string key, Image img)
        {
            if (images == null || img == null)
                return;
            if (images.ContainsKey(key))
                images.RemoveByKey(key);
            images.Add(key, img);
        }

        #endregion

        #region Windows

        /// <summary>Puts a form into a panel as a borderless child filling it, and shows it.</summary>
        public static void AddForm2Panel(Form form, Control panel, bool isShowNow = true)
        {
            if (form == null || panel == null)
                return;
            form.TopLevel = false;
            form.FormBorderStyle = FormBorderStyle.None;
            form.Dock = DockStyle.Fill;
            panel.Controls.Add(form);
            if (isShowNow)
            {
                form.Show();
                form.BringToFront();
            }
        }

        /// <summary>Gives the form rounded corners of the given sizes (left-top, right-top, left-bottom, right-bottom radius) and no other shape.</summary>
        public static void SetRegionRect(Form form, int leftTop, int rightTop, int leftBottom, int rightBottom, int inflate)
        {
            if (form == null)
                return;
            Rectangle r = new Rectangle(Point.Empty, form.Size);
            r.Inflate(-inflate, -inflate);
            GraphicsPath path = new GraphicsPath();
            path.AddLine(r.Left + leftTop, r.Top, r.Right - rightTop, r.Top);
            path.AddLine(r.Right, r.Top + rightTop, r.Right, r.Bottom - rightBottom);
            path.AddLine(r.Right - rightBottom, r.Bottom, r.Left + leftBottom, r.Bottom);
            path.AddLine(r.Left, r.Bottom - leftBottom, r.Left, r.Top + leftTop);
            path.CloseFigure();
            form.Region = new Region(path);
        }

        public static void SetVisable(Control ctrl, bool visible)
        {
            if (ctrl == null)
                return;
            if (ctrl.InvokeRequired)
                ctrl.BeginInvoke(new Action(() => ctrl.Visible = visible));
            else
                ctrl.Visible = visible;
        }

        /// <summary>Shows the hint in the search box while it is empty.</summary>
        public static void SetSearchHint(Control box, string hint)
        {
            if (box == null)
                return;
            PropertyInfo p = box.GetType().GetProperty("tbWaterMark") ?? box.GetType().GetProperty("WaterMark");
            if (p != null && p.CanWrite && p.PropertyType == typeof(string))
                p.SetValue(box, hint, null);
            else if (box.Text.Length == 0)
                box.Text = hint;
        }

        /// <summary>Waits the given seconds; on the window thread the windows keep being served meanwhile.</summary>
        public static void WaitSeconds(double seconds)
        {
            Stopwatch sw = Stopwatch.StartNew();
            long ms = (long)(seconds * 1000);
            bool pump = Application.MessageLoop;
            while (sw.ElapsedMilliseconds < ms)
            {
                if (pump)
                    Application.DoEvents();
                Thread.Sleep(Math.Max(1, (int)Math.Min(10, ms - sw.ElapsedMilliseconds)));
            }
        }

        public static void GlobalMemoryStatus(ref MEMORY_INFO info)
        {
            info.dwLength = (uint)Marshal.SizeOf(typeof(MEMORY_INFO));
            try
            {
                if (File.Exists("/proc/meminfo"))
                {
                    // Linux: the kernel's figures, in kB.
                    foreach (string line in File.ReadAllLines("/proc/meminfo"))
                    {
                        string[] p = line.Split(new[] { ':', ' ' }, StringSplitOptions.RemoveEmptyEntries);
                        ulong kb;
                        if (p.Length < 2 || !ulong.TryParse(p[1], out kb))
                            continue;
                        switch (p[0])
                        {
                            case "MemTotal": info.dwTotalPhys = kb * 1024; break;
                            case "MemAvailable": info.dwAvailPhys = kb * 1024; break;
                            case "SwapTotal": info.dwTotalPageFile = kb * 1024; break;
                            case "SwapFree": info.dwAvailPageFile = kb * 1024; break;
                        }
                    }
                }
                else
                {
                    Microsoft.VisualBasic.Devices.ComputerInfo ci = new Microsoft.VisualBasic.Devices.ComputerInfo();
                    info.dwTotalPhys = ci.TotalPhysicalMemory;
                    info.dwAvailPhys = ci.AvailablePhysicalMemory;
                    info.dwTotalVirtual = ci.TotalVirtualMemory;
                    info.dwAvailVirtual = ci.AvailableVirtualMemory;
                }
                if (info.dwTotalPhys > 0)
                    info.dwMemoryLoad = (uint)(100 - info.dwAvailPhys * 100 / info.dwTotalPhys);
            }
            catch (Exception ex)
            {
                Common.LogException("GlobalMemoryStatus: " + ex.Message);
            }
        }

        public static void ShowLog(string text)
        {
            Common.Log(text);
        }

        public static void Error(string text)
        {
            Common.LogException(text);
        }

        public static void PrintException(Exception ex)
        {
            Common.WriteErrorLog(ex);
        }

        /// <summary>Disposes a resource the caller no longer needs.</summary>
        public static void FreeResource(object obj)
        {
            IDisposable d = obj as IDisposable;
            if (d != null)
                d.Dispose();
        }

        #endregion
    }
}
