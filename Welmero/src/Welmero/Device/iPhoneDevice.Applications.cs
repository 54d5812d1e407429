using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using DeviceInterop;
using Welmero.CoreFoundation;

namespace Welmero.Device
{
    /// <summary>
    /// The phone's applications: the installed list, installing and removing packages,
    /// archives, the documents of each application (house arrest) and their icons.
    /// </summary>
    public partial class iPhoneDevice
    {
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        private delegate void StatusCallback(IntPtr info, IntPtr context);

        private readonly Dictionary<string, IntPtr> mHouseArrest = new Dictionary<string, IntPtr>();
        private readonly Dictionary<string, int> mHouseArrestSockets = new Dictionary<string, int>();
        private readonly Dictionary<ApplicationType, Dictionary<string, FileSharingPackageInfo>> mApplications = new Dictionary<ApplicationType, Dictionary<string, FileSharingPackageInfo>>();
        private int mSpringboardSocket = -1;

        /// <summary>
        /// Raised after a package was installed, with the installed application.
        /// </summary>
        public event InstallApplicationCompletedEventHandler InstallApplicationSucceed;

        /// <summary>
        /// Raised after an application was removed.
        /// </summary>
        public event UninstallApplicationCompletedEventHandler UninstallApplicationSucceed;

        private static string LookupType(ApplicationType type)
        {
            switch (type)
            {
                case ApplicationType.System:
                    return "System";
                case ApplicationType.ALL:
                case ApplicationType.Rebuild:
                    return "Any";
            }
            return "User";
        }

        private Dictionary<object, object> LookupApplications(ApplicationType type)
        {
            if (!mConnected && !Connect())
            {
                return null;
            }
            Dictionary<object, object> options = new Dictionary<object, object> { { "ApplicationType", LookupType(type) } };
            IntPtr cfOptions = CoreFoundation.CFTypeFromManagedType(options);
            IntPtr result = IntPtr.Zero;
            int code = MobileDeviceInterop.DeviceLookupApplications(mHandle, cfOptions, ref result);
            CoreFoundation.CFRelease(cfOptions);
            if (code != 0 || result == IntPtr.Zero)
            {
                return null;
            }
            Dictionary<object, object> apps = CoreFoundation.ManagedTypeFromCFType(ref result) as Dictionary<object, object>;
            CoreFoundation.CFRelease(result);
            return apps;
        }

        /// <summary>
        /// The installed applications by bundle identifier; FileSharing gives only those that
        /// share their documents. The list is kept until refresh asks for it again.
        /// </summary>
        public Dictionary<string, FileSharingPackageInfo> InstalledApplications(ApplicationType type, bool refresh)
        {
            lock (mApplications)
            {
                if (!refresh && mApplications.TryGetValue(type, out Dictionary<string, FileSharingPackageInfo> cached))
                {
                    return cached;
                }
                Dictionary<string, FileSharingPackageInfo> apps = ConvertToPackageInfos(LookupApplications(type));
                if (type == ApplicationType.FileSharing)
                {
                    Dictionary<string, FileSharingPackageInfo> sharing = new Dictionary<string, FileSharingPackageInfo>();
                    foreach (KeyValuePair<string, FileSharingPackageInfo> pair in apps)
                    {
                        if (pair.Value.UIFileSharingEnabled)
                        {
                            sharing[pair.Key] = pair.Value;
                        }
                    }
                    apps = sharing;
                }
                mApplications[type] = apps;
                return apps;
            }
        }

        public Dictionary<string, FileSharingPackageInfo> InstalledApplications(ApplicationType type)
        {
            return InstalledApplications(type, false);
        }

        /// <summary>
        /// The installed applications with their space on the phone read again.
        /// </summary>
        public Dictionary<string, FileSharingPackageInfo> InstalledApplicationsDetail(ApplicationType type)
        {
            Dictionary<string, FileSharingPackageInfo> apps = InstalledApplications(type, false);
            UpdateDiskUsages(LookupApplications(type), apps);
            return apps;
        }

        private void ForgetApplications()
        {
            lock (mApplications)
            {
                mApplications.Clear();
            }
        }

        /// <summary>
        /// Copies a package (.ipa) to the phone and installs it. The handlers hear of the copy and
        /// of each step; false when it did not install (the last step then says why).
        /// </summary>
        public bool InstallApplication(string packagePath, InstallApplicationEventHandler installHandler, DataTransferEventHandler transferHandler)
        {
            InstallApplicationEventArgs args = new InstallApplicationEventArgs(InstallapplicationProgress.BeginInstall, packagePath, 0, string.Empty);
            installHandler?.Invoke(this, args);
            int code = InstallPackageCore(packagePath, args, installHandler, transferHandler);
            if (code != 0)
            {
                args.InstallProgress = InstallapplicationProgress.InstallFailed;
                args.ErrorCode = ToAmdError(code);
                if (string.IsNullOrEmpty(args.LastErrMsg))
                {
                    args.LastErrMsg = args.ErrorCode.ToString();
                }
                installHandler?.Invoke(this, args);
                return false;
            }
            ForgetApplications();
            Dictionary<string, FileSharingPackageInfo> apps = InstalledApplications(ApplicationType.User, true);
            FileSharingPackageInfo installed = null;
            if (args.Identifier != null)
            {
                apps.TryGetValue(args.Identifier, out installed);
            }
            args.InstallProgress = InstallapplicationProgress.Succeed;
            args.Percent = 100;
            installHandler?.Invoke(this, args);
            if (installed != null)
            {
                InstallApplicationSucceed?.Invoke(this, new InstallApplicationCompletedEventArgs(installed));
            }
            return true;
        }

        private int InstallPackageCore(string packagePath, InstallApplicationEventArgs args, InstallApplicationEventHandler installHandler, DataTransferEventHandler transferHandler)
        {
            if (string.IsNullOrEmpty(packagePath) || !File.Exists(packagePath))
            {
                args.LastErrMsg = "The package is not there.";
                return unchecked((int)kAMDError.kAMDNotFoundError);
            }
            object info = PackageInfo.ReadPackageInfoPlist(packagePath);
            if (info is Dictionary<object, object> plist && plist.TryGetValue("CFBundleIdentifier", out object id))
            {
                args.Identifier = Convert.ToString(id);
            }
            int afcSocket = StartService("com.apple.afc");
            if (afcSocket < 0)
            {
                return unchecked((int)kAMDError.kAMDStartServiceError);
            }
            long size = new FileInfo(packagePath).Length;
            DataTransferEventArgs transfer = new DataTransferEventArgs(packagePath, "PublicStaging/" + System.IO.Path.GetFileName(packagePath), size);
            args.InstallProgress = InstallapplicationProgress.OnTransfer;
            StatusCallback onCopy = (dict, ctx) =>
            {
                int percent = Percent(dict);
                long done = size * percent / 100;
                transfer.LastTransSize = (int)(done - transfer.TransSize);
                transfer.TransSize = done;
                transferHandler?.Invoke(transfer);
                args.Percent = percent;
                installHandler?.Invoke(this, args);
            };
            IntPtr cfPath = CoreFoundation.StringToCFString(packagePath);
            int code = MobileDeviceInterop.DeviceTransferApplication((IntPtr)afcSocket, cfPath, IntPtr.Zero, Marshal.GetFunctionPointerForDelegate(onCopy), IntPtr.Zero);
            CoreFoundation.CFRelease(cfPath);
            MobileDeviceInterop.SocketClose(afcSocket);
            GC.KeepAlive(onCopy);
            if (code != 0 || transfer.Cancel)
            {
                return code != 0 ? code : unchecked((int)kAMDError.kAMDUndefinedError);
            }
            args.InstallProgress = InstallapplicationProgress.EndTransfer;
            installHandler?.Invoke(this, args);
            int installSocket = StartService("com.apple.mobile.installation_proxy");
            if (installSocket < 0)
            {
                return unchecked((int)kAMDError.kAMDStartServiceError);
            }
            args.InstallProgress = InstallapplicationProgress.OnInstall;
            StatusCallback onInstall = (dict, ctx) =>
            {
                args.Percent = Percent(dict);
                args.Status = StatusText(dict);
                installHandler?.Invoke(this, args);
            };
            Dictionary<object, object> options = new Dictionary<object, object> { { "PackageType", "Customer" } };
            IntPtr cfOptions = CoreFoundation.CFTypeFromManagedType(options);
            cfPath = CoreFoundation.StringToCFString("PublicStaging/" + System.IO.Path.GetFileName(packagePath));
            code = MobileDeviceInterop.DeviceInstallApplication(installSocket, cfPath, cfOptions, Marshal.GetFunctionPointerForDelegate(onInstall), IntPtr.Zero);
            CoreFoundation.CFRelease(cfPath);
            CoreFoundation.CFRelease(cfOptions);
            MobileDeviceInterop.SocketClose(installSocket);
            GC.KeepAlive(onInstall);
            return code;
        }

        private static int Percent(IntPtr dict)
        {
            object value = CoreFoundation.ManagedTypeFromCFType(ref dict);
            if (value is Dictionary<object, object> d && d.TryGetValue("PercentComplete", out object p) && p != null)
            {
                return Convert.ToInt32(p);
            }
            return 0;
        }

        private static string StatusText(IntPtr dict)
        {
            object value = CoreFoundation.ManagedTypeFromCFType(ref dict);
            return value is Dictionary<object, object> d && d.TryGetValue("Status", out object s) ? Convert.ToString(s) : string.Empty;
        }

        protected override bool InstallPackage(string packagePath)
        {
            return InstallApplication(packagePath, null, null);
        }

        /// <summary>
        /// Installs one package; the map holds the package path and an empty text when it was
        /// installed, else why not.
        /// </summary>
        public Dictionary<string, string> InstallApplication(string packageFile)
        {
            return InstallApplication(new string[] { packageFile });
        }

        public Dictionary<string, string> InstallApplication(string[] packages)
        {
            Dictionary<string, string> results = new Dictionary<string, string>();
            foreach (string package in packages)
            {
                string message = string.Empty;
                if (!InstallApplication(package, (s, e) => { if (e.InstallProgress == InstallapplicationProgress.InstallFailed) { message = e.LastErrMsg; } }, null))
                {
                    results[package] = string.IsNullOrEmpty(message) ? "InstallFailed" : message;
                }
                else
                {
                    results[package] = string.Empty;
                }
            }
            return results;
        }

        /// <summary>
        /// Removes an application with its data; message says why when it could not.
        /// </summary>
        public bool UninstallApplication(string identifier, ref string message)
        {
            int socket = StartService("com.apple.mobile.installation_proxy");
            if (socket < 0)
            {
                message = kAMDError.kAMDStartServiceError.ToString();
                return false;
            }
            IntPtr cfId = CoreFoundation.StringToCFString(identifier);
            int code = MobileDeviceInterop.DeviceUninstallApplication(socket, cfId, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero);
            CoreFoundation.CFRelease(cfId);
            MobileDeviceInterop.SocketClose(socket);
            ForgetApplications();
            if (code != 0)
            {
                message = ToAmdError(code).ToString();
                return false;
            }
            message = string.Empty;
            ForgetHouseArrest(identifier);
            UninstallApplicationSucceed?.Invoke(this, new UninstallApplicationCompletedEventArgs(identifier));
            return true;
        }

        public bool UninstallApplication(string identifier)
        {
            string message = null;
            return UninstallApplication(identifier, ref message);
        }

        // ---- messages to a service: a 4-byte big-endian length, then an XML property list ----

        internal bool send_message(int sock, IntPtr message)
        {
            byte[] xml = CoreFoundation.CFPropertyListToXml(message);
            if (xml == null)
            {
                return false;
            }
            uint length = MobileDeviceInterop.HostToNetworkLong((uint)xml.Length);
            if (MobileDeviceInterop.SocketSend(sock, ref length, 4, 0) != 4)
            {
                return false;
            }
            IntPtr buffer = Marshal.AllocHGlobal(xml.Length);
            try
            {
                Marshal.Copy(xml, 0, buffer, xml.Length);
                return MobileDeviceInterop.SocketSendRaw(sock, buffer, xml.Length, 0) == xml.Length;
            }
            finally
            {
                Marshal.FreeHGlobal(buffer);
            }
        }

        internal bool send_message_managed(int sock, object message)
        {
            IntPtr plist = CoreFoundation.CFTypeFromManagedType(message);
            try
            {
                return plist != IntPtr.Zero && send_message(sock, plist);
            }
            finally
            {
                CoreFoundation.CFRelease(plist);
            }
        }

        /// <summary>
        /// The next message from a service, null when the connection ended.
        /// </summary>
        internal object receive_message(int sock)
        {
            uint length = 0;
            if (MobileDeviceInterop.SocketReceive(sock, ref length, 4, 0) != 4)
            {
                return null;
            }
            int size = (int)MobileDeviceInterop.NetworkToHostLong(length);
            if (size <= 0)
            {
                return null;
            }
            IntPtr buffer = Marshal.AllocHGlobal(size);
            try
            {
                int received = 0;
                while (received < size)
                {
                    int n = MobileDeviceInterop.SocketReceiveRaw(sock, buffer + received, size - received, 0);
                    if (n <= 0)
                    {
                        return null;
                    }
                    received += n;
                }
                byte[] bytes = new byte[size];
                Marshal.Copy(buffer, bytes, 0, size);
                object message = CoreFoundation.ManagedPropertyListFromBytes(bytes);
                KeepSyncMessage(sock, message);
                return message;
            }
            finally
            {
                Marshal.FreeHGlobal(buffer);
            }
        }

        /// <summary>
        /// Sends one command to the installation service and follows its status messages until
        /// it is done. The handler hears of each; the last message is returned (null when the
        /// service could not be reached).
        /// </summary>
        private Dictionary<object, object> TalkToInstaller(Dictionary<object, object> command, string identifier, kApplicationStatus status, TalkingStatusEventHandler handler)
        {
            int socket = StartService("com.apple.mobile.installation_proxy");
            if (socket < 0)
            {
                handler?.Invoke(new TalkingStatusEventArgs(identifier, kApplicationStatus.kApplicationStatusFailed, -1, kAMDError.kAMDStartServiceError.ToString()));
                return null;
            }
            try
            {
                if (!send_message_managed(socket, command))
                {
                    return null;
                }
                while (true)
                {
                    Dictionary<object, object> reply = receive_message(socket) as Dictionary<object, object>;
                    if (reply == null)
                    {
                        return null;
                    }
                    if (reply.TryGetValue("Error", out object error))
                    {
                        handler?.Invoke(new TalkingStatusEventArgs(identifier, kApplicationStatus.kApplicationStatusFailed, -1, Convert.ToString(error)));
                        return reply;
                    }
                    reply.TryGetValue("Status", out object state);
                    int percent = reply.TryGetValue("PercentComplete", out object p) && p != null ? Convert.ToInt32(p) : 0;
                    if (Convert.ToString(state) == "Complete" || !reply.ContainsKey("Status"))
                    {
                        handler?.Invoke(new TalkingStatusEventArgs(identifier, kApplicationStatus.kApplicationStatusComplete, 100, string.Empty));
                        return reply;
                    }
                    handler?.Invoke(new TalkingStatusEventArgs(identifier, status, percent, string.Empty));
                }
            }
            finally
            {
                MobileDeviceInterop.SocketClose(socket);
            }
        }

        private static bool Completed(Dictionary<object, object> reply)
        {
            return reply != null && !reply.ContainsKey("Error");
        }

        private static Dictionary<object, object> Command(string command, string identifier)
        {
            return new Dictionary<object, object> { { "Command", command }, { "ApplicationIdentifier", identifier } };
        }

        /// <summary>
        /// Where the phone keeps the archive of an application.
        /// </summary>
        public string GetArchiveFilePath(string identifier)
        {
            return "/ApplicationArchives/" + identifier + ".zip";
        }

        /// <summary>
        /// The archives on the phone by bundle identifier.
        /// </summary>
        public Dictionary<object, object> LookupArchive()
        {
            Dictionary<object, object> reply = TalkToInstaller(new Dictionary<object, object> { { "Command", "LookupArchives" } }, null, kApplicationStatus.kApplicationStatusWaiting, null);
            if (reply != null && reply.TryGetValue("LookupResult", out object result) && result is Dictionary<object, object> archives)
            {
                return archives;
            }
            return new Dictionary<object, object>();
        }

        public bool RemoveArchive(string identifier, TalkingStatusEventHandler handler)
        {
            return Completed(TalkToInstaller(Command("RemoveArchive", identifier), identifier, kApplicationStatus.kApplicationStatusRemovingArchive, handler));
        }

        public bool RemoveArchive(string identifier)
        {
            return RemoveArchive(identifier, null);
        }

        /// <summary>
        /// Installs an application again from its archive on the phone.
        /// </summary>
        public bool RestoreArchive(string identifier, TalkingStatusEventHandler handler)
        {
            bool ok = Completed(TalkToInstaller(Command("RestoreArchive", identifier), identifier, kApplicationStatus.kApplicationStatusRestoring, handler));
            ForgetApplications();
            return ok;
        }

        /// <summary>
        /// Backs an application up to the PC: the phone archives it (keeping it installed), the
        /// archive is copied to savePath (a file, or a folder where it is named after the
        /// package or the identifier, as .ipa) and then removed from the phone.
        /// </summary>
        public bool ArchiveApplication(string identifier, kArchiveType type, object packageName, string savePath, TalkingStatusEventHandler talkingHandler, DataTransferEventHandler transferHandler)
        {
            string archiveType = type == kArchiveType.DocumentsOnly ? "DocumentsOnly" : (type == kArchiveType.All ? "All" : "ApplicationOnly");
            Dictionary<object, object> command = Command("Archive", identifier);
            command["ClientOptions"] = new Dictionary<object, object> { { "SkipUninstall", true }, { "ArchiveType", archiveType } };
            if (!Completed(TalkToInstaller(command, identifier, kApplicationStatus.kApplicationStatusArchiving, talkingHandler)))
            {
                return false;
            }
            string target = savePath;
            if (string.IsNullOrEmpty(target) || Directory.Exists(target))
            {
                string name = packageName is string s && s.Length > 0 ? s : identifier;
                if (!name.EndsWith(".ipa", StringComparison.OrdinalIgnoreCase))
                {
                    name += ".ipa";
                }
                target = System.IO.Path.Combine(string.IsNullOrEmpty(target) ? System.IO.Path.GetTempPath() : target, name);
            }
            bool copied = DownFromPhone(MobileAfcHandle, GetArchiveFilePath(identifier), target, transferHandler);
            RemoveArchive(identifier, null);
            return copied;
        }

        /// <summary>
        /// A file service connection to an application's documents (or its whole container),
        /// IntPtr.Zero when the phone has no such application. Connections are kept until the
        /// phone goes, or refresh asks for a new one.
        /// </summary>
        public IntPtr GetAfcByFileSharing(string identifier, HouseArrestType type, bool refresh)
        {
            if (string.IsNullOrEmpty(identifier))
            {
                return IntPtr.Zero;
            }
            string key = type + ":" + identifier;
            lock (mLock)
            {
                if (mHouseArrest.TryGetValue(key, out IntPtr cached))
                {
                    if (!refresh)
                    {
                        return cached;
                    }
                    MobileDeviceInterop.AfcConnectionClose(cached);
                    MobileDeviceInterop.SocketClose(mHouseArrestSockets[key]);
                    mHouseArrest.Remove(key);
                    mHouseArrestSockets.Remove(key);
                }
                int socket = StartService("com.apple.mobile.house_arrest");
                if (socket < 0)
                {
                    return IntPtr.Zero;
                }
                string command = type == HouseArrestType.VendContainer ? "VendContainer" : "VendDocuments";
                send_message_managed(socket, new Dictionary<object, object> { { "Command", command }, { "Identifier", identifier } });
                Dictionary<object, object> reply = receive_message(socket) as Dictionary<object, object>;
                IntPtr afc = IntPtr.Zero;
                if (reply == null || !reply.TryGetValue("Status", out object status) || Convert.ToString(status) != "Complete"
                    || MobileDeviceInterop.AfcConnectionOpen(socket, 0, ref afc) != 0)
                {
                    MobileDeviceInterop.SocketClose(socket);
                    return IntPtr.Zero;
                }
                mHouseArrest[key] = afc;
                mHouseArrestSockets[key] = socket;
                return afc;
            }
        }

        public IntPtr GetAfcByFileSharing(string identifier, HouseArrestType type)
        {
            return GetAfcByFileSharing(identifier, type, false);
        }

        public IntPtr GetAfcByFileSharing(string identifier)
        {
            return GetAfcByFileSharing(identifier, HouseArrestType.VendDocuments, false);
        }

        private void ForgetHouseArrest(string identifier)
        {
            lock (mLock)
            {
                foreach (string key in new List<string>(mHouseArrest.Keys))
                {
                    if (key.EndsWith(":" + identifier, StringComparison.Ordinal))
                    {
                        MobileDeviceInterop.AfcConnectionClose(mHouseArrest[key]);
                        MobileDeviceInterop.SocketClose(mHouseArrestSockets[key]);
                        mHouseArrest.Remove(key);
                        mHouseArrestSockets.Remove(key);
                    }
                }
            }
        }

        /// <summary>
        /// Empties the caches of the user applications (Library/Caches; with all also tmp).
        /// </summary>
        public void ApplicationCacheClear(bool all)
        {
            foreach (string identifier in InstalledApplications(ApplicationType.User, true).Keys)
            {
                IntPtr afc = GetAfcByFileSharing(identifier, HouseArrestType.VendContainer);
                foreach (string folder in all ? new[] { "/Library/Caches", "/tmp" } : new[] { "/Library/Caches" })
                {
                    foreach (string entry in GetFileSystemEntries(afc, folder, false))
                    {
                        if (IsDirectory(afc, entry))
                        {
                            DeleteDirectory(afc, entry, true);
                        }
                        else
                        {
                            DeleteFile(afc, entry);
                        }
                    }
                }
            }
        }

        public void ApplicationCacheClear()
        {
            ApplicationCacheClear(false);
        }

        /// <summary>
        /// Some user application keeps files in its Library/Caches.
        /// </summary>
        public bool HasApplicationCache
        {
            get
            {
                foreach (string identifier in InstalledApplications(ApplicationType.User, false).Keys)
                {
                    if (GetFileSystemEntries(GetAfcByFileSharing(identifier, HouseArrestType.VendContainer), "/Library/Caches", false).Length > 0)
                    {
                        return true;
                    }
                }
                return false;
            }
        }

        private long FolderSize(IntPtr afc, string folder)
        {
            long size = 0;
            foreach (string entry in GetFileSystemEntries(afc, folder, true))
            {
                iPhoneFileInfo info = GetFileInfo(afc, entry);
                if (info != null && !info.isDirectory)
                {
                    size += info.st_size;
                }
            }
            return size;
        }

        private long UsedSpace(CapacityInfoKey key)
        {
            Dictionary<string, FileSharingPackageInfo> apps = InstalledApplications(ApplicationType.User, false);
            long sum = 0;
            switch (key)
            {
                case CapacityInfoKey.Apps:
                case CapacityInfoKey.USEDAPPLICATIONSPACE:
                    foreach (FileSharingPackageInfo app in apps.Values)
                    {
                        sum += app.AppDocomentDiskUsage;
                    }
                    return sum;
                case CapacityInfoKey.USED_DOCUMENTSSPACE:
                    foreach (FileSharingPackageInfo app in apps.Values)
                    {
                        sum += app.AppDiskUsage;
                    }
                    return sum;
                case CapacityInfoKey.CACHEDATASPACE:
                    foreach (string identifier in apps.Keys)
                    {
                        sum += FolderSize(GetAfcByFileSharing(identifier, HouseArrestType.VendContainer), "/Library/Caches");
                    }
                    return sum;
                case CapacityInfoKey.Musics:
                case CapacityInfoKey.iPod:
                case CapacityInfoKey.USEDVIDEOSPACE:
                case CapacityInfoKey.Videos:
                    return FolderSize(MobileAfcHandle, "/iTunes_Control/Music");
                case CapacityInfoKey.Photos:
                    return FolderSize(MobileAfcHandle, "/DCIM") + FolderSize(MobileAfcHandle, "/PhotoData");
                case CapacityInfoKey.USED_VOICEMEMO_SIZE:
                    return FolderSize(MobileAfcHandle, "/Recordings");
            }
            long used = DiskUsageValue("TotalDataCapacity") - DiskUsageValue("TotalDataAvailable");
            foreach (CapacityInfoKey part in new[] { CapacityInfoKey.Apps, CapacityInfoKey.USED_DOCUMENTSSPACE, CapacityInfoKey.Musics, CapacityInfoKey.Photos, CapacityInfoKey.USED_VOICEMEMO_SIZE })
            {
                used -= UsedSpace(part);
            }
            return Math.Max(0, used);
        }

        // ---- the springboard service: icons and the wallpaper ----

        public bool StartSpringboardservices()
        {
            lock (mLock)
            {
                if (mSpringboardSocket < 0)
                {
                    mSpringboardSocket = StartService("com.apple.springboardservices");
                }
                return mSpringboardSocket >= 0;
            }
        }

        public void CloseSpringboardservices()
        {
            lock (mLock)
            {
                if (mSpringboardSocket >= 0)
                {
                    MobileDeviceInterop.SocketClose(mSpringboardSocket);
                    mSpringboardSocket = -1;
                }
            }
        }

        private Image SpringboardImage(Dictionary<object, object> command)
        {
            bool opened = mSpringboardSocket < 0;
            if (!StartSpringboardservices())
            {
                return null;
            }
            try
            {
                lock (mLock)
                {
                    if (!send_message_managed(mSpringboardSocket, command))
                    {
                        return null;
                    }
                    if (receive_message(mSpringboardSocket) is Dictionary<object, object> reply && reply.TryGetValue("pngData", out object data) && data is byte[] png && png.Length > 0)
                    {
                        try
                        {
                            return Image.FromStream(new MemoryStream(png));
                        }
                        catch (ArgumentException)
                        {
                            return null;
                        }
                    }
                    return null;
                }
            }
            finally
            {
                if (opened)
                {
                    CloseSpringboardservices();
                }
            }
        }

        /// <summary>
        /// The home screen icon of an application, null when it has none.
        /// </summary>
        public Image GetIconPNGData(string identifier)
        {
            return SpringboardImage(new Dictionary<object, object> { { "command", "getIconPNGData" }, { "bundleId", identifier } });
        }

        public Image GetAppIcon(string identifier, string iconPath)
        {
            return GetIconPNGData(identifier);
        }

        public Image GetApplicationIcon(string identifier, string version)
        {
            return GetIconPNGData(identifier);
        }

        public Image GetHomeScreenWallpaper()
        {
            return SpringboardImage(new Dictionary<object, object> { { "command", "getHomeScreenWallpaperPNGData" } });
        }

        // ---- the iTunes metadata of an application ----

        public void UpdateFileSharingPackageInfo(FileSharingPackageInfo info, bool refresh)
        {
            if (refresh)
            {
                SetHasItunesMetadata(info, false);
            }
            UpdateFileSharingPackageInfo(info);
        }

        internal static bool GetHasItunesMetadata(FileSharingPackageInfo info)
        {
            return info.HasItunesMetadata;
        }

        internal static void SetHasItunesMetadata(FileSharingPackageInfo info, bool value)
        {
            info.HasItunesMetadata = value;
        }

        internal static void SetPackageItemId(FileSharingPackageInfo info, string value)
        {
            info.ItemId = value;
        }

        internal static void SetPackageAppleId(FileSharingPackageInfo info, string value)
        {
            info.AppleId = value;
        }
    }
}
