using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Xml;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// One usage report of the program: who runs which version, since when, how often, and which
    /// functions were used. It is posted to the server (/log/usage, /log/version); a report the
    /// server did not take is kept in <see cref="tbVersionInfoCache"/> and sent again later.
    /// </summary>
    public class tbVersionInfo
    {
        public tbVersionInfo()
        {
            Key = Guid.NewGuid().ToString("N");
            Mac = string.Empty;
            Version = string.Empty;
            osType = string.Empty;
            FunctionMapping = string.Empty;
            startTime = DateTime.Now;
        }

        public string Key { get; set; }
        public string Mac { get; set; }
        public string Version { get; set; }
        public string osType { get; set; }
        public int uid { get; set; }
        public DateTime startTime { get; set; }
        public int Soft91Status;
        public int runTimes;

        /// <summary>The function counts ("key:count,...") of <see cref="CoreFoundation.FunctionMapping"/>.</summary>
        public string FunctionMapping;

        public DateTime LastCheckUpdateTime { get; set; }

        private string[] Fields()
        {
            return new[] { "key", Key, "mac", Mac, "version", Version, "os", osType, "uid", uid.ToString(CultureInfo.InvariantCulture),
                "start", startTime.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), "runtimes", runTimes.ToString(CultureInfo.InvariantCulture),
                "status", Soft91Status.ToString(CultureInfo.InvariantCulture), "functions", FunctionMapping, "channel", Common.GetChannel() };
        }

        /// <summary>Sends the usage report; one the server does not take is kept to be sent again.</summary>
        public bool SendZhushouData()
        {
            bool ok = HtmlHelper.Post("/log/usage", Fields()).Length > 0;
            if (!ok)
                tbVersionInfoCache.GetInstanse().AddData(this);
            return ok;
        }

        /// <summary>Sends the version record (the server answers which version is current); true when it was taken.</summary>
        public bool SendVersionData()
        {
            LastCheckUpdateTime = DateTime.Now;
            return HtmlHelper.Post("/log/version", Fields()).Length > 0;
        }

        public override string ToString()
        {
            return Key + " " + Version + " " + startTime.ToString(CultureInfo.InvariantCulture);
        }
    }

    /// <summary>
    /// The usage reports waiting to be sent, kept in a file of the user's program data, with two
    /// bookkeeping records: when reports were last sent (<see cref="UPLOADTIMEKEY"/>) and the
    /// program's runs since (<see cref="SOFTUSESTATEKEY"/>).
    /// </summary>
    public class tbVersionInfoCache
    {
        public readonly string UPLOADTIMEKEY = "UploadTime";
        public readonly string SOFTUSESTATEKEY = "SoftUseState";

        private static tbVersionInfoCache sInstance;
        private static readonly object InstanceLock = new object();

        private readonly object mLock = new object();
        private readonly string mFile;
        private readonly List<tbVersionInfo> mDatas = new List<tbVersionInfo>();
        private readonly List<string> mCheckedKeys = new List<string>();

        private tbVersionInfoCache(string file)
        {
            mFile = file;
            Load();
        }

        public static tbVersionInfoCache GetInstanse()
        {
            lock (InstanceLock)
            {
                if (sInstance == null)
                    sInstance = new tbVersionInfoCache(Path.Combine(Folder.AppDataFolder, "VersionInfo.xml"));
                return sInstance;
            }
        }

        /// <summary>A copy of the kept records (the bookkeeping ones included).</summary>
        public List<tbVersionInfo> Datas
        {
            get
            {
                lock (mLock)
                    return new List<tbVersionInfo>(mDatas);
            }
        }

        public void AddData(tbVersionInfo info)
        {
            if (info == null)
                return;
            lock (mLock)
            {
                mDatas.RemoveAll(x => x.Key == info.Key);
                mDatas.Add(info);
            }
        }

        public bool RemoveCacheData(string key)
        {
            lock (mLock)
                return mDatas.RemoveAll(x => x.Key == key) > 0;
        }

        private tbVersionInfo Bookkeeping(string key)
        {
            tbVersionInfo info = mDatas.Find(x => x.Key == key);
            if (info == null)
            {
                info = new tbVersionInfo();
                info.Key = key;
                info.startTime = DateTime.MinValue;
                mDatas.Add(info);
            }
            return info;
        }

        /// <summary>When the kept reports were last sent (DateTime.MinValue: never).</summary>
        public DateTime GetUploadTime()
        {
            lock (mLock)
            {
                tbVersionInfo info = mDatas.Find(x => x.Key == UPLOADTIMEKEY);
                return info == null ? DateTime.MinValue : info.startTime;
            }
        }

        public void SetUploadTime(DateTime time)
        {
            lock (mLock)
                Bookkeeping(UPLOADTIMEKEY).startTime = time;
        }

        /// <summary>Other names of <see cref="GetUploadTime"/> and <see cref="SetUploadTime"/>.</summary>
        public void AddUploadTime(DateTime time)
        {
            SetUploadTime(time);
        }

        public DateTime GetOutDataTime()
        {
            return GetUploadTime();
        }

        public void SetOutDataTime(DateTime time)
        {
            SetUploadTime(time);
        }

        /// <summary>Notes that the record was checked with the server today.</summary>
        public void AddCheckedKeys(string key)
        {
            lock (mLock)
            {
                if (!mCheckedKeys.Contains(key))
                    mCheckedKeys.Add(key);
                tbVersionInfo info = mDatas.Find(x => x.Key == key);
                if (info != null)
                    info.LastCheckUpdateTime = DateTime.Now;
            }
        }

        /// <summary>Counts a run of the program that lasted the given minutes.</summary>
        public void AddLastSoftUseState(int minutes)
        {
            lock (mLock)
            {
                tbVersionInfo state = Bookkeeping(SOFTUSESTATEKEY);
                state.runTimes++;
                state.Soft91Status += Math.Max(0, minutes);
            }
        }

        /// <summary>The runs counted since the last report and the function counts; the run count starts again.</summary>
        public void GetLastSoftUseState(ref int runTimes, ref string functionMapping)
        {
            lock (mLock)
            {
                tbVersionInfo state = Bookkeeping(SOFTUSESTATEKEY);
                runTimes = state.runTimes;
                state.runTimes = 0;
                state.Soft91Status = 0;
            }
            functionMapping = CoreFoundation.FunctionMapping.GetInstanse().ToString();
        }

        public void Save()
        {
            List<tbVersionInfo> list = Datas;
            try
            {
                Folder.CheckFolder(Path.GetDirectoryName(mFile));
                XmlWriterSettings settings = new XmlWriterSettings();
                settings.Indent = true;
                using (XmlWriter w = XmlWriter.Create(mFile, settings))
                {
                    w.WriteStartElement("VersionInfos");
                    foreach (tbVersionInfo i in list)
                    {
                        w.WriteStartElement("Info");
                        w.WriteAttributeString("Key", i.Key);
                        w.WriteAttributeString("Mac", i.Mac ?? string.Empty);
                        w.WriteAttributeString("Version", i.Version ?? string.Empty);
                        w.WriteAttributeString("Os", i.osType ?? string.Empty);
                        w.WriteAttributeString("Uid", i.uid.ToString(CultureInfo.InvariantCulture));
                        w.WriteAttributeString("Start", i.startTime.ToString("o", CultureInfo.InvariantCulture));
                        w.WriteAttributeString("RunTimes", i.runTimes.ToString(CultureInfo.InvariantCulture));
                        w.WriteAttributeString("Status", i.Soft91Status.ToString(CultureInfo.InvariantCulture));
                        w.WriteAttributeString("Functions", i.FunctionMapping ?? string.Empty);
                        w.WriteAttributeString("Checked", i.LastCheckUpdateTime.ToString("o", CultureInfo.InvariantCulture));
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                }
            }
            catch (Exception ex)
            {
                Common.LogException("tbVersionInfoCache save: " + ex.Message);
            }
        }

        private void Load()
        {
            if (!File.Exists(mFile))
                return;
            try
            {
                XmlDocument doc = new XmlDocument();
                doc.Load(mFile);
                foreach (XmlElement e in doc.DocumentElement.SelectNodes("Info"))
                {
                    tbVersionInfo i = new tbVersionInfo();
                    i.Key = e.GetAttribute("Key");
                    i.Mac = e.GetAttribute("Mac");
                    i.Version = e.GetAttribute("Version");
                    i.osType = e.GetAttribute("Os");
                    i.uid = int.Parse(e.GetAttribute("Uid"), CultureInfo.InvariantCulture);
                    i.startTime = DateTime.Parse(e.GetAttribute("Start"), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
                    i.runTimes = int.Parse(e.GetAttribute("RunTimes"), CultureInfo.InvariantCulture);
                    i.Soft91Status = int.Parse(e.GetAttribute("Status"), CultureInfo.InvariantCulture);
                    i.FunctionMapping = e.GetAttribute("Functions");
                    i.LastCheckUpdateTime = DateTime.Parse(e.GetAttribute("Checked"), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
                    mDatas.Add(i);
                }
            }
            catch (Exception ex)
            {
                Common.LogException("tbVersionInfoCache load: " + ex.Message);
            }
        }
    }
}
