using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The program's functions, as counted in the usage statistics (<see cref="FunctionMapping"/>)
    /// and as keys of its pages. The music lists are 10000 and up, the photo functions 30400 and
    /// up (numbers the callers give themselves).
    /// </summary>
    public enum FunctionKey
    {
        None = 0,
        Default = 1,
        AddPhoto = 100,
        AllPageDownload = 101,
        AppInstall = 102,
        AppSync = 103,
        AppUnInstall = 104,
        AppUpdate = 105,
        Authorize = 106,
        Com = 107,
        DeleteAlbum = 108,
        DeviceApp = 109,
        DeviceAppGui = 110,
        DeviceDisconnect = 111,
        DomesticAppSync = 112,
        FILE_NUMBER = 113,
        FUNCTION_LOCAL_SOFT_INSTALL = 114,
        FUNCTION_SHOW_LOCAL_SOFT_UPDATE = 115,
        Favourite = 116,
        FavouriteApp = 117,
        FileManagement = 118,
        ImportBtn_Click = 119,
        InstallAll = 120,
        InstallPackage = 121,
        LI_DEVICE_APP = 122,
        LI_DEVICE_APPUPDATE_INSTALLABLE = 123,
        LI_FILESHARING = 124,
        LI_LOCALAPP = 125,
        LI_LOCALAPPUPDATE = 126,
        LI_LOCALFAVOURITEAPP = 127,
        LI_OLDVER_APP = 128,
        LocalApp = 129,
        LocalDownloaded = 130,
        LocalSoft = 131,
        LocalVideo = 132,
        LocalWallpaperForm = 133,
        MSG_LABEL_CHANGED = 134,
        MainBBS = 135,
        MainHelp = 136,
        MainRecommend = 137,
        MainWeibo = 138,
        Menu_LocalUpdate = 139,
        Menu_Update = 140,
        MusicRingtone = 141,
        MusicSearch = 142,
        OfficialAppSync = 143,
        OpenMainPage = 144,
        OpenPlayerPage = 145,
        PageAppsDown = 146,
        PageGamesDown = 147,
        SaveIpaPackage = 148,
        Search = 149,
        SelectAllBtn_Click = 150,
        Setting = 151,
        SettingsBtn_Click = 152,
        SinaWeiBoLogin = 153,
        SoftUpdate = 154,
        SoftWareManage = 155,
        StartBtn_av_Click = 156,
        VideoSite = 157,
        WBSitePictureDownload = 158,
        Wallpaper = 159,
        iPhone = 160,
        iPod = 161,
        iPodBook = 162,
        iPodLabel = 163,
        iPodMusic = 164,
        iPodRingtone = 165,
        iPodVideo = 166,
        iTunesApp = 167,
        kApp_Search_DeviceUpdates = 168,
        kApp_Search_ServerUpdates = 169,
        refresh_update = 170,
        updateall = 171,
    }

    /// <summary>
    /// Counts how often each function of the program is used; the counts are kept in a file of
    /// the user's program data and sent with the usage report.
    /// </summary>
    public class FunctionMapping
    {
        private static FunctionMapping sInstance;
        private static readonly object InstanceLock = new object();

        private readonly object mLock = new object();
        private readonly string mFile;
        private readonly SortedDictionary<int, int> mCounts = new SortedDictionary<int, int>();

        private FunctionMapping(string file)
        {
            mFile = file;
            try
            {
                if (File.Exists(mFile))
                {
                    foreach (string line in File.ReadAllLines(mFile))
                    {
                        string[] p = line.Split('=');
                        int key, count;
                        if (p.Length == 2 && int.TryParse(p[0], out key) && int.TryParse(p[1], out count))
                            mCounts[key] = count;
                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException("FunctionMapping load: " + ex.Message);
            }
        }

        public static FunctionMapping GetInstanse()
        {
            lock (InstanceLock)
            {
                if (sInstance == null)
                    sInstance = new FunctionMapping(Path.Combine(Folder.AppDataFolder, "FunctionMapping.txt"));
                return sInstance;
            }
        }

        /// <summary>Counts one use of the function.</summary>
        public void AddFunctionMapping(int functionKey)
        {
            lock (mLock)
            {
                int count;
                mCounts.TryGetValue(functionKey, out count);
                mCounts[functionKey] = count + 1;
                Save();
            }
        }

        public void AddFunctionMapping(FunctionKey functionKey)
        {
            AddFunctionMapping((int)functionKey);
        }

        /// <summary>Another name of <see cref="AddFunctionMapping(FunctionKey)"/>.</summary>
        public void AddFunctionCount(FunctionKey functionKey)
        {
            AddFunctionMapping((int)functionKey);
        }

        /// <summary>How often the function was used.</summary>
        public int GetCount(FunctionKey functionKey)
        {
            lock (mLock)
            {
                int count;
                return mCounts.TryGetValue((int)functionKey, out count) ? count : 0;
            }
        }

        /// <summary>The counts as "key:count" pairs joined by ",", as the usage report sends them.</summary>
        public override string ToString()
        {
            lock (mLock)
            {
                StringBuilder sb = new StringBuilder();
                foreach (KeyValuePair<int, int> kv in mCounts)
                {
                    if (sb.Length > 0)
                        sb.Append(',');
                    sb.Append(kv.Key.ToString(CultureInfo.InvariantCulture)).Append(':').Append(kv.Value.ToString(CultureInfo.InvariantCulture));
                }
                return sb.ToString();
            }
        }

        private void Save()
        {
            try
            {
                Folder.CheckFolder(Path.GetDirectoryName(mFile));
                List<string> lines = new List<string>();
                foreach (KeyValuePair<int, int> kv in mCounts)
                    lines.Add(kv.Key.ToString(CultureInfo.InvariantCulture) + "=" + kv.Value.ToString(CultureInfo.InvariantCulture));
                File.WriteAllLines(mFile, lines.ToArray());
            }
            catch (Exception ex)
            {
                Common.LogException("FunctionMapping save: " + ex.Message);
            }
        }
    }
}
