using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using ICSharpCode.SharpZipLib.Zip;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// An application package (.ipa) or an installed application: what its Info.plist and its
    /// iTunesMetadata.plist say, and its icon.
    /// </summary>
    public partial class PackageInfo : IDisposable
    {
        private string mIdentifier = string.Empty;
        private string mName = string.Empty;
        private string mPackagePath = string.Empty;
        private string mMinimumOSVersion = string.Empty;
        private long mFileSize;

        /// <summary>
        /// The size icons of local packages are shown in.
        /// </summary>
        public static Size AppLocalIconSize = new Size(57, 57);

        public string Identifier { get { return mIdentifier; } set { mIdentifier = value ?? string.Empty; } }

        public string BundleIdentifier { get { return Identifier; } set { Identifier = value; } }

        public string Name { get { return mName; } set { mName = value ?? string.Empty; } }

        public string ItemName { get { return Name; } set { Name = value; } }

        public string DisplayName { get; set; } = string.Empty;

        public string BundleDisplayName { get; set; } = string.Empty;

        public string Version { get; set; } = string.Empty;

        public string ShortVersion { get; set; } = string.Empty;

        public string MinimumOSVersion { get { return mMinimumOSVersion; } set { mMinimumOSVersion = value ?? string.Empty; } }

        public string minOs { get { return MinimumOSVersion; } set { MinimumOSVersion = value; } }

        public string ItemId { get; set; } = string.Empty;

        public string VersionId { get; set; } = string.Empty;

        public string StoreId { get; set; } = string.Empty;

        public string AppleId { get; set; } = string.Empty;

        public string LoginAppleId { get; set; } = string.Empty;

        public string ArtistId { get; set; } = string.Empty;

        public string ArtistName { get; set; } = string.Empty;

        public string Genre { get; set; } = string.Empty;

        public string GenreId { get; set; } = string.Empty;

        public string Price { get; set; } = string.Empty;

        public string PurchaseDate { get; set; } = string.Empty;

        public string ProductTypeId { get; set; } = string.Empty;

        public string PinyinSort { get; set; } = string.Empty;

        public string UrlSchemes { get; set; } = string.Empty;

        public string AppIconUrl { get; set; } = string.Empty;

        public string LocalHighestVersion { get; set; } = string.Empty;

        public string DeviceId { get; set; } = string.Empty;

        public string ApplicationPath { get; set; } = string.Empty;

        public string PackagePath { get { return mPackagePath; } set { mPackagePath = value ?? string.Empty; } }

        public string FilePath { get { return PackagePath; } set { PackagePath = value; } }

        public long FileSize { get { return mFileSize; } set { mFileSize = value; } }

        public long PackageSize { get { return FileSize; } set { FileSize = value; } }

        public string FileSizeDisplay { get { return FormatSize(FileSize); } }

        public DateTime LastModifyDate { get; set; }

        public DateTime DateDisplay { get { return LastModifyDate; } }

        public bool IsUpdate { get; set; }

        public bool IsDownFromCacheFirst { get; set; }

        public bool UIFileSharingEnabled { get; set; }

        /// <summary>Space of the application itself on the phone.</summary>
        public long AppDocomentDiskUsage { get; set; }

        /// <summary>Space of the application's data on the phone.</summary>
        public long AppDiskUsage { get; set; }

        public PackageType PackageType { get; set; }

        public ApplicationType ApplicationType { get; set; }

        public UIDeviceFamily UIDeviceFamily { get; set; }

        public UIDeviceFamily DeviceFamily { get { return UIDeviceFamily; } set { UIDeviceFamily = value; } }

        public SoftWatchState SoftWatchState { get; set; }

        public Image AppIcon { get; set; }

        public Image AppIconOriginal { get; set; }

        internal static string FormatSize(long size)
        {
            if (size < 1024)
            {
                return size.ToString(CultureInfo.InvariantCulture) + " B";
            }
            if (size < 1024 * 1024)
            {
                return (size / 1024.0).ToString("0.##", CultureInfo.InvariantCulture) + " KB";
            }
            if (size < 1024L * 1024 * 1024)
            {
                return (size / 1024.0 / 1024).ToString("0.##", CultureInfo.InvariantCulture) + " MB";
            }
            return (size / 1024.0 / 1024 / 1024).ToString("0.##", CultureInfo.InvariantCulture) + " GB";
        }

        /// <summary>
        /// The Info.plist of the application in a package (Payload/Name.app/Info.plist), null when
        /// the file is no package.
        /// </summary>
        public static object ReadPackageInfoPlist(string packagePath)
        {
            try
            {
                using (ZipFile zip = new ZipFile(packagePath))
                {
                    ZipEntry entry = FindInfoPlist(zip);
                    return entry == null ? null : Welmero.Device.CoreFoundation.ManagedPropertyListFromBytes(ReadEntry(zip, entry));
                }
            }
            catch (IOException)
            {
                return null;
            }
            catch (ZipException)
            {
                return null;
            }
        }

        private static ZipEntry FindInfoPlist(ZipFile zip)
        {
            foreach (ZipEntry entry in zip)
            {
                string[] parts = entry.Name.Split('/');
                if (parts.Length == 3 && parts[0] == "Payload" && parts[1].EndsWith(".app", StringComparison.OrdinalIgnoreCase) && parts[2] == "Info.plist")
                {
                    return entry;
                }
            }
            return null;
        }

        private static byte[] ReadEntry(ZipFile zip, ZipEntry entry)
        {
            using (Stream stream = zip.GetInputStream(entry))
            using (MemoryStream memory = new MemoryStream())
            {
                stream.CopyTo(memory);
                return memory.ToArray();
            }
        }

        private static string Text(Dictionary<object, object> dict, string key)
        {
            return dict != null && dict.TryGetValue(key, out object value) && value != null ? Convert.ToString(value, CultureInfo.InvariantCulture) : string.Empty;
        }

        /// <summary>
        /// Reads a package (.ipa); null when the file is no package.
        /// </summary>
        public static PackageInfo Create(string packagePath)
        {
            try
            {
                using (ZipFile zip = new ZipFile(packagePath))
                {
                    ZipEntry infoEntry = FindInfoPlist(zip);
                    Dictionary<object, object> info = infoEntry == null ? null : Welmero.Device.CoreFoundation.ManagedPropertyListFromBytes(ReadEntry(zip, infoEntry)) as Dictionary<object, object>;
                    if (info == null)
                    {
                        return null;
                    }
                    FileInfo file = new FileInfo(packagePath);
                    PackageInfo package = new PackageInfo
                    {
                        Identifier = Text(info, "CFBundleIdentifier"),
                        ShortVersion = Text(info, "CFBundleShortVersionString"),
                        MinimumOSVersion = Text(info, "MinimumOSVersion"),
                        BundleDisplayName = Text(info, "CFBundleDisplayName"),
                        PackagePath = packagePath,
                        FileSize = file.Length,
                        LastModifyDate = file.LastWriteTime,
                        PackageType = PackageType.iPA
                    };
                    package.Version = package.ShortVersion.Length > 0 ? package.ShortVersion : Text(info, "CFBundleVersion");
                    package.DisplayName = package.BundleDisplayName.Length > 0 ? package.BundleDisplayName : Text(info, "CFBundleName");
                    package.Name = package.DisplayName.Length > 0 ? package.DisplayName : Text(info, "CFBundleExecutable");
                    package.UIFileSharingEnabled = info.TryGetValue("UIFileSharingEnabled", out object sharing) && (sharing is bool b ? b : string.Equals(Convert.ToString(sharing), "YES", StringComparison.OrdinalIgnoreCase));
                    package.UIDeviceFamily = FamilyOf(info.TryGetValue("UIDeviceFamily", out object family) ? family : null);
                    ZipEntry meta = zip.GetEntry("iTunesMetadata.plist");
                    if (meta != null)
                    {
                        package.ReadMetadata(Welmero.Device.CoreFoundation.ManagedPropertyListFromBytes(ReadEntry(zip, meta)) as Dictionary<object, object>);
                    }
                    package.ReadIcon(zip, infoEntry.Name.Substring(0, infoEntry.Name.Length - "Info.plist".Length), info);
                    return package;
                }
            }
            catch (IOException)
            {
                return null;
            }
            catch (ZipException)
            {
                return null;
            }
        }

        private static UIDeviceFamily FamilyOf(object value)
        {
            List<int> families = new List<int>();
            if (value is Array array)
            {
                foreach (object item in array)
                {
                    if (int.TryParse(Convert.ToString(item, CultureInfo.InvariantCulture), out int f))
                    {
                        families.Add(f);
                    }
                }
            }
            else if (value != null && int.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), out int single))
            {
                families.Add(single);
            }
            bool phone = families.Contains(1), pad = families.Contains(2);
            if (phone && pad)
            {
                return UIDeviceFamily.iPhoneAndiPad;
            }
            return pad ? UIDeviceFamily.iPad : (phone || families.Count == 0 ? UIDeviceFamily.iPhone : UIDeviceFamily.Unknown);
        }

        private void ReadMetadata(Dictionary<object, object> meta)
        {
            if (meta == null)
            {
                return;
            }
            ItemId = Text(meta, "itemId");
            ArtistName = Text(meta, "artistName");
            ArtistId = Text(meta, "artistId");
            Genre = Text(meta, "genre");
            GenreId = Text(meta, "genreId");
            Price = Text(meta, "priceDisplay");
            PurchaseDate = Text(meta, "purchaseDate");
            VersionId = Text(meta, "softwareVersionExternalIdentifier");
            AppleId = Text(meta, "appleId");
            if (AppleId.Length == 0 && meta.TryGetValue("com.apple.iTunesStore.downloadInfo", out object download) && download is Dictionary<object, object> d
                && d.TryGetValue("accountInfo", out object account) && account is Dictionary<object, object> a)
            {
                AppleId = Text(a, "AppleID");
            }
            if (ItemName.Length == 0)
            {
                Name = Text(meta, "itemName");
            }
        }

        private void ReadIcon(ZipFile zip, string appFolder, Dictionary<object, object> info)
        {
            List<string> names = new List<string>();
            string iconFile = Text(info, "CFBundleIconFile");
            if (iconFile.Length > 0)
            {
                names.Add(iconFile);
            }
            if (info.TryGetValue("CFBundleIconFiles", out object files) && files is Array list)
            {
                foreach (object name in list)
                {
                    names.Add(Convert.ToString(name, CultureInfo.InvariantCulture));
                }
            }
            names.Add("Icon.png");
            names.Add("Icon@2x.png");
            foreach (string name in names)
            {
                ZipEntry entry = zip.GetEntry(appFolder + name) ?? zip.GetEntry(appFolder + name + ".png");
                if (entry == null)
                {
                    continue;
                }
                try
                {
                    AppIconOriginal = Image.FromStream(new MemoryStream(ReadEntry(zip, entry)));
                    AppIcon = new Bitmap(AppIconOriginal, AppLocalIconSize);
                    return;
                }
                catch (ArgumentException)
                {
                    // an icon in the phone's own PNG form, which the PC cannot draw
                }
            }
        }

        public void Dispose()
        {
            AppIcon?.Dispose();
            AppIconOriginal?.Dispose();
            AppIcon = null;
            AppIconOriginal = null;
        }
    }
}
