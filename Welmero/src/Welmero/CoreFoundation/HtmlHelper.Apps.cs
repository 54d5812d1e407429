using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;
using System.Xml;

namespace Welmero.CoreFoundation
{
    // The app questions to the server. Both post form fields and get XML back:
    //   /api/softupdate  fields apps ("identifier,version" joined by ";"), product, ios (the
    //                    device's iOS version; the apps that need a newer iOS are left out);
    //                    answer <updates><app identifier name current version type url size icon
    //                    backinfo/></updates>, one app for each package the server has a newer
    //                    version of; type is the kind of address (a ShortHandType name, e.g. Node:
    //                    an address that answers the file's address, p115: a net-disk share).
    //   /api/appinfo     fields ids (identifiers or store ids joined by ","), deviceid, jailbreak;
    //                    answer <apps><app id identifier name version minos category developer
    //                    size icon url/></apps>.
    public static partial class HtmlHelper
    {
        /// <summary>Tells the server which package a download address gave.</summary>
        public static void UploadDownloadSoftInfo(PackageInfo info, string urlId)
        {
            if (info == null)
                return;
            Post("/report/softinfo", "urlid", urlId, "identifier", info.Identifier, "version", info.Version, "name", info.Name, "itemid", info.ItemId);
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
            StringBuilder apps = new StringBuilder();
            foreach (PackageInfo p in packages)
            {
                if (apps.Length > 0)
                    apps.Append(';');
                apps.Append(p.Identifier).Append(',').Append(p.Version);
            }
            XmlDocument doc = ParseXml(Post("/api/softupdate", "apps", apps.ToString(), "product", product ?? string.Empty,
                "ios", string.IsNullOrEmpty(product) ? string.Empty : productVersion ?? string.Empty, "serial", serialNumber ?? string.Empty,
                "appstore", isAppStore ? "1" : "0", "offline", isOffLine ? "1" : "0"));
            if (doc == null)
                return null;
            Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>> result = new Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>>();
            foreach (XmlElement u in doc.GetElementsByTagName("app"))
            {
                string id = u.GetAttribute("identifier");
                PackageInfo package = packages.Find(p => string.Equals(p.Identifier, id, StringComparison.OrdinalIgnoreCase));
                if (package == null)
                    continue;
                SoftUpdatePara para = new SoftUpdatePara();
                para.Identifier = id;
                para.Key = id;
                para.Name = u.GetAttribute("name");
                para.Version = u.GetAttribute("version");
                para.Url = u.GetAttribute("url");
                para.SoftUpdateUrl = para.Url;
                para.IconUrl = u.GetAttribute("icon");
                ShortHandType type;
                para.ShortHandType = Enum.TryParse(u.GetAttribute("type"), true, out type) ? type : ShortHandType.Normal;
                para.IsBackInfo = u.GetAttribute("backinfo") == "1";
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
            XmlDocument doc = ParseXml(Post("/api/appinfo", "ids", string.Join(",", identifiers.ToArray()), "deviceid", deviceId, "jailbreak", isJailbreak ? "1" : "0"));
            if (doc == null)
                return result;
            foreach (XmlElement a in doc.GetElementsByTagName("app"))
            {
                FileSharingPackageInfo info = new FileSharingPackageInfo();
                info.Identifier = a.GetAttribute("identifier");
                info.ItemId = a.GetAttribute("id");
                info.Genre = a.GetAttribute("category");
                info.Name = a.GetAttribute("name");
                info.Version = a.GetAttribute("version");
                info.AppIconUrl = a.GetAttribute("icon");
                if (info.Identifier.Length > 0)
                    result[info.Identifier] = info;
            }
            return result;
        }

        /// <summary>The answer as an XML document; null when there is none or it is no XML.</summary>
        private static XmlDocument ParseXml(string answer)
        {
            if (string.IsNullOrEmpty(answer))
                return null;
            try
            {
                XmlDocument doc = new XmlDocument();
                doc.LoadXml(answer);
                return doc;
            }
            catch (XmlException ex)
            {
                Common.Log("HtmlHelper: the answer is no XML: " + ex.Message);
                return null;
            }
        }
    }
}
