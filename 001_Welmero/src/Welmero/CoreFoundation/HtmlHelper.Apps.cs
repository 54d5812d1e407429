using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace Welmero.CoreFoundation
{
    // The app questions to the server. Both post form fields and get JSON back:
    //   /app/update  fields product, productversion, serial, appstore (1/0), offline (1/0), apps (a JSON
    //                array of {"identifier","version","itemid","name"}); answer {"updates": [{"identifier",
    //                "version", "name", "url", "softupdateurl", "softid", "iconurl", "shorthand" (number of
    //                ShortHandType), "cracked" (number of CrakedInfo), "isback", "ischannel", "welmeroversion"}]}
    //   /app/info    fields ids (joined by ","), deviceid, jailbreak (1/0); answer {"apps": [{"identifier",
    //                "itemid", "genreid", "genre", "name", "version", "iconurl"}]}
    public static partial class HtmlHelper
    {
        /// <summary>Tells the server which package a download address gave.</summary>
        public static void UploadDownloadSoftInfo(PackageInfo info, string urlId)
        {
            if (info == null)
                return;
            Post("/log/softinfo", "urlid", urlId, "identifier", info.Identifier, "version", info.Version, "name", info.Name, "itemid", info.ItemId);
        }

        private static string Field(JsonObject obj, string name)
        {
            object v;
            if (obj == null || !obj.TryGetValue(name, out v) || v == null)
                return string.Empty;
            return Convert.ToString(v, CultureInfo.InvariantCulture);
        }

        private static bool Flag(JsonObject obj, string name)
        {
            object v;
            if (obj == null || !obj.TryGetValue(name, out v))
                return false;
            JsonBoolean b = v as JsonBoolean;
            if (b != null)
                return b.Value;
            JsonNumber n = v as JsonNumber;
            return n != null && n.Value != 0;
        }

        private static int Number(JsonObject obj, string name)
        {
            double d;
            return double.TryParse(Field(obj, name), NumberStyles.Float, CultureInfo.InvariantCulture, out d) ? (int)d : 0;
        }

        private static string Quote(string s)
        {
            StringBuilder sb = new StringBuilder("\"");
            foreach (char c in s ?? string.Empty)
            {
                if (c == '"' || c == '\\')
                    sb.Append('\\').Append(c);
                else if (c < 32)
                    sb.AppendFormat(CultureInfo.InvariantCulture, "\\u{0:x4}", (int)c);
                else
                    sb.Append(c);
            }
            return sb.Append('"').ToString();
        }

        private static FileSharingPackageInfo AsFileSharing(PackageInfo p)
        {
            FileSharingPackageInfo f = p as FileSharingPackageInfo;
            if (f != null)
                return f;
            f = new FileSharingPackageInfo();
            f.Identifier = p.Identifier;
            f.Name = p.Name;
            f.Version = p.Version;
            f.ItemId = p.ItemId;
            f.PackagePath = p.PackagePath;
            f.AppIconUrl = p.AppIconUrl;
            f.CrackedInfo = p.CrackedInfo;
            return f;
        }

        /// <summary>
        /// The updates the server offers for the packages, by package (null when the server
        /// cannot be asked). Packages without an update are left out.
        /// </summary>
        public static Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>> CheckSoftUpdate(List<PackageInfo> packages, string product, string productVersion, string serialNumber, bool isAppStore, bool isOffLine)
        {
            if (packages == null || packages.Count == 0)
                return new Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>>();
            StringBuilder apps = new StringBuilder("[");
            foreach (PackageInfo p in packages)
            {
                if (apps.Length > 1)
                    apps.Append(',');
                apps.Append("{\"identifier\":").Append(Quote(p.Identifier)).Append(",\"version\":").Append(Quote(p.Version))
                    .Append(",\"itemid\":").Append(Quote(p.ItemId)).Append(",\"name\":").Append(Quote(p.Name)).Append('}');
            }
            apps.Append(']');
            string answer = Post("/app/update", "product", product, "productversion", productVersion, "serial", serialNumber,
                "appstore", isAppStore ? "1" : "0", "offline", isOffLine ? "1" : "0", "apps", apps.ToString());
            JsonObject obj = JsonParser.ParseString(answer);
            if (obj == null)
                return null;
            Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>> result = new Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>>();
            object updates;
            if (!obj.TryGetValue("updates", out updates) || !(updates is JsonArray))
                return result;
            foreach (object o in (JsonArray)updates)
            {
                JsonObject u = o as JsonObject;
                if (u == null)
                    continue;
                string id = Field(u, "identifier");
                PackageInfo package = packages.Find(p => string.Equals(p.Identifier, id, StringComparison.OrdinalIgnoreCase));
                if (package == null)
                    continue;
                SoftUpdatePara para = new SoftUpdatePara();
                para.Identifier = id;
                para.Key = id;
                para.Name = Field(u, "name");
                para.Version = Field(u, "version");
                para.WelmeroVersion = Field(u, "welmeroversion");
                para.Url = Field(u, "url");
                para.SoftUpdateUrl = Field(u, "softupdateurl");
                if (para.SoftUpdateUrl.Length == 0)
                    para.SoftUpdateUrl = para.Url;
                para.SoftId = Field(u, "softid");
                para.IconUrl = Field(u, "iconurl");
                para.ShortHandType = (ShortHandType)Number(u, "shorthand");
                para.CrackedInfo = (CrakedInfo)Number(u, "cracked");
                para.IsBackInfo = Flag(u, "isback");
                para.IsChannel = Flag(u, "ischannel");
                FileSharingPackageInfo key = AsFileSharing(package);
                List<SoftUpdatePara> list;
                if (!result.TryGetValue(key, out list))
                {
                    list = new List<SoftUpdatePara>();
                    result.Add(key, list);
                }
                list.Add(para);
            }
            return result;
        }

        /// <summary>What the server knows of the apps (store id, genre, name, version, icon), by identifier.</summary>
        public static Dictionary<string, FileSharingPackageInfo> GetAppInfoFromServer(List<string> identifiers, string deviceId, bool isJailbreak)
        {
            Dictionary<string, FileSharingPackageInfo> result = new Dictionary<string, FileSharingPackageInfo>(StringComparer.OrdinalIgnoreCase);
            if (identifiers == null || identifiers.Count == 0)
                return result;
            JsonObject obj = JsonParser.ParseString(Post("/app/info", "ids", string.Join(",", identifiers.ToArray()), "deviceid", deviceId, "jailbreak", isJailbreak ? "1" : "0"));
            object apps;
            if (obj == null || !obj.TryGetValue("apps", out apps) || !(apps is JsonArray))
                return result;
            foreach (object o in (JsonArray)apps)
            {
                JsonObject a = o as JsonObject;
                if (a == null)
                    continue;
                FileSharingPackageInfo info = new FileSharingPackageInfo();
                info.Identifier = Field(a, "identifier");
                info.ItemId = Field(a, "itemid");
                info.GenreId = Field(a, "genreid");
                info.Genre = Field(a, "genre");
                info.Name = Field(a, "name");
                info.Version = Field(a, "version");
                info.AppIconUrl = Field(a, "iconurl");
                if (info.Identifier.Length > 0)
                    result[info.Identifier] = info;
            }
            return result;
        }
    }
}
