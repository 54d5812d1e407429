using System;
using System.Collections.Generic;

namespace Welmero.CoreFoundation
{
    /// <summary>The apps the other version's file screen (quameVik.frmFile) opens each kind of shared file with, per device.</summary>
    public partial class MusicDB
    {
        private const string OpenWithFileSharingKind = "FileSharing";

        /// <summary>The app chosen for each kind of shared file on the device.</summary>
        public Dictionary<FileSharingType, string> Get_OpenWith_Soft(string deviceId)
        {
            Dictionary<FileSharingType, string> dict = new Dictionary<FileSharingType, string>();
            foreach (KeyValuePair<string, string> kv in GetOpenWith(deviceId, OpenWithFileSharingKind))
            {
                FileSharingType type;
                if (Enum.TryParse(kv.Key, out type))
                    dict[type] = kv.Value;
            }
            return dict;
        }

        /// <summary>Stores the apps chosen for the kinds of shared file on the device (replacing those stored).</summary>
        public void Insert_OpenWith_Soft(string deviceId, Dictionary<FileSharingType, string> dict)
        {
            Dictionary<string, string> items = new Dictionary<string, string>();
            foreach (KeyValuePair<FileSharingType, string> kv in dict ?? new Dictionary<FileSharingType, string>())
                items[kv.Key.ToString()] = kv.Value;
            SetOpenWith(deviceId, OpenWithFileSharingKind, items);
        }

        /// <summary>Stores the app chosen for one kind of shared file on the device.</summary>
        public void Insert_OpenWith_Soft(string deviceId, FileSharingType type, string appKey)
        {
            Execute("INSERT OR REPLACE INTO OpenWithSoft (DeviceId, Kind, ItemKey, ItemValue) VALUES (@p0, @p1, @p2, @p3)", deviceId, OpenWithFileSharingKind, type.ToString(), appKey);
        }
    }
}
