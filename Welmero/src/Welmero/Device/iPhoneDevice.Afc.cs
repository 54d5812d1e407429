using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using DeviceInterop;

namespace Welmero.Device
{
    /// <summary>
    /// The phone's files, through its file service (AFC). Every call takes the handle of an
    /// open file service connection, or uses the default one: the media service, or the root
    /// service on a jailbroken phone. Paths use "/".
    /// </summary>
    public partial class iPhoneDevice
    {
        private const int AfcBlockSize = 65536;
        private IntPtr mMobileAfc = IntPtr.Zero;
        private int mMobileAfcSocket = -1;
        private IntPtr mRootAfc = IntPtr.Zero;
        private int mRootAfcSocket = -1;
        private bool? mJailbreaked;
        private iPhonePath mPath;

        /// <summary>
        /// Starts a service on the phone and returns its socket, -1 when the phone refuses.
        /// </summary>
        internal int StartService(string name)
        {
            if (!mConnected && !Connect())
            {
                return -1;
            }
            IntPtr cfName = CoreFoundation.StringToCFString(name);
            int socket = -1;
            int result = MobileDeviceInterop.DeviceStartService(mHandle, cfName, ref socket, IntPtr.Zero);
            CoreFoundation.CFRelease(cfName);
            return result == 0 ? socket : -1;
        }

        private IntPtr OpenAfc(string service, ref int socket)
        {
            socket = StartService(service);
            if (socket < 0)
            {
                return IntPtr.Zero;
            }
            IntPtr afc = IntPtr.Zero;
            if (MobileDeviceInterop.AfcConnectionOpen(socket, 0, ref afc) != 0)
            {
                MobileDeviceInterop.SocketClose(socket);
                socket = -1;
                return IntPtr.Zero;
            }
            return afc;
        }

        /// <summary>
        /// The media file service (the phone's Media folder).
        /// </summary>
        public IntPtr MobileAfcHandle
        {
            get
            {
                lock (mLock)
                {
                    if (mMobileAfc == IntPtr.Zero)
                    {
                        mMobileAfc = OpenAfc("com.apple.afc", ref mMobileAfcSocket);
                    }
                    return mMobileAfc;
                }
            }
        }

        public IntPtr GetMobileAfcHandle()
        {
            return MobileAfcHandle;
        }

        /// <summary>
        /// The root file service of a jailbroken phone when it has one, else the media service.
        /// </summary>
        public IntPtr DefaultAfcHandle
        {
            get
            {
                return Jailbreaked ? mRootAfc : MobileAfcHandle;
            }
        }

        public IntPtr AfcHandle { get { return DefaultAfcHandle; } }

        public IntPtr GetAfcHandle()
        {
            return DefaultAfcHandle;
        }

        /// <summary>
        /// A jailbroken phone runs the root file service (afc2).
        /// </summary>
        public bool Jailbreaked
        {
            get
            {
                lock (mLock)
                {
                    if (!mJailbreaked.HasValue || (mJailbreaked.Value && mRootAfc == IntPtr.Zero))
                    {
                        mRootAfc = OpenAfc("com.apple.afc2", ref mRootAfcSocket);
                        mJailbreaked = mRootAfc != IntPtr.Zero;
                        mPath = null;
                    }
                    return mJailbreaked.Value;
                }
            }
        }

        public bool IsAfc2Installed { get { return Jailbreaked; } }

        public bool UseAfc2 { get { return Jailbreaked; } }

        /// <summary>
        /// Cydia is on the phone (only to be seen through the root service).
        /// </summary>
        public bool InstallCydia { get { return Jailbreaked && Exists(mRootAfc, iPath.CydiaFolder); } }

        public iPhonePath iPath
        {
            get
            {
                if (mPath == null)
                {
                    mPath = new iPhonePath(Jailbreaked);
                }
                return mPath;
            }
        }

        private void CloseServices()
        {
            foreach (IntPtr afc in mHouseArrest.Values)
            {
                MobileDeviceInterop.AfcConnectionClose(afc);
            }
            foreach (int socket in mHouseArrestSockets.Values)
            {
                MobileDeviceInterop.SocketClose(socket);
            }
            mHouseArrest.Clear();
            mHouseArrestSockets.Clear();
            if (mMobileAfc != IntPtr.Zero)
            {
                MobileDeviceInterop.AfcConnectionClose(mMobileAfc);
                MobileDeviceInterop.SocketClose(mMobileAfcSocket);
                mMobileAfc = IntPtr.Zero;
            }
            if (mRootAfc != IntPtr.Zero)
            {
                MobileDeviceInterop.AfcConnectionClose(mRootAfc);
                MobileDeviceInterop.SocketClose(mRootAfcSocket);
                mRootAfc = IntPtr.Zero;
            }
            mJailbreaked = null;
        }

        internal static IntPtr NativeString(string value)
        {
            byte[] bytes = Encoding.UTF8.GetBytes(value ?? string.Empty);
            IntPtr p = Marshal.AllocHGlobal(bytes.Length + 1);
            Marshal.Copy(bytes, 0, p, bytes.Length);
            Marshal.WriteByte(p, bytes.Length, 0);
            return p;
        }

        private delegate int PathCall(IntPtr path);

        private static int WithPath(string path, PathCall call)
        {
            IntPtr p = NativeString(path);
            try
            {
                return call(p);
            }
            finally
            {
                Marshal.FreeHGlobal(p);
            }
        }

        /// <summary>
        /// The file service's facts about a path, or null when it is not there.
        /// </summary>
        public iPhoneFileInfo GetFileInfo(IntPtr afc, string path)
        {
            if (afc == IntPtr.Zero || string.IsNullOrEmpty(path))
            {
                return null;
            }
            IntPtr info = IntPtr.Zero;
            if (WithPath(path, p => MobileDeviceInterop.AfcFileInfoOpen(afc, p, ref info)) != 0 || info == IntPtr.Zero)
            {
                return null;
            }
            iPhoneFileInfo result = new iPhoneFileInfo();
            IntPtr key = IntPtr.Zero, value = IntPtr.Zero;
            while (MobileDeviceInterop.AfcKeyValueRead(info, ref key, ref value) == 0 && key != IntPtr.Zero)
            {
                result.SetValue(Utf8(key), Utf8(value));
            }
            MobileDeviceInterop.AfcKeyValueClose(info);
            return result;
        }

        private static string Utf8(IntPtr p)
        {
            if (p == IntPtr.Zero)
            {
                return string.Empty;
            }
            List<byte> bytes = new List<byte>();
            for (int i = 0; Marshal.ReadByte(p, i) != 0; i++)
            {
                bytes.Add(Marshal.ReadByte(p, i));
            }
            return Encoding.UTF8.GetString(bytes.ToArray());
        }

        public bool Exists(IntPtr afc, string path)
        {
            return GetFileInfo(afc, path) != null;
        }

        public bool Exists(string path)
        {
            return Exists(DefaultAfcHandle, path);
        }

        public bool ExistsByAFC(string path)
        {
            return Exists(MobileAfcHandle, path);
        }

        public bool IsDirectory(IntPtr afc, string path, ref iPhoneFileInfo info)
        {
            info = GetFileInfo(afc, path);
            return info != null && info.isDirectory;
        }

        public bool IsDirectory(IntPtr afc, string path)
        {
            iPhoneFileInfo info = null;
            return IsDirectory(afc, path, ref info);
        }

        public bool IsDirectory(string path, ref iPhoneFileInfo info)
        {
            return IsDirectory(DefaultAfcHandle, path, ref info);
        }

        public bool IsDirectory(string path)
        {
            return IsDirectory(DefaultAfcHandle, path);
        }

        public bool IsDirectoryByAFC(string path, ref iPhoneFileInfo info)
        {
            return IsDirectory(MobileAfcHandle, path, ref info);
        }

        public bool IsDirectoryByAFC(string path)
        {
            return IsDirectory(MobileAfcHandle, path);
        }

        public long FileSize(IntPtr afc, string path)
        {
            iPhoneFileInfo info = GetFileInfo(afc, path);
            return info == null ? -1 : info.st_size;
        }

        public long FileSize(string path)
        {
            return FileSize(DefaultAfcHandle, path);
        }

        /// <summary>
        /// The names in a folder (without "." and ".."), null when it cannot be read.
        /// </summary>
        private List<string> ReadDirectory(IntPtr afc, string path)
        {
            if (afc == IntPtr.Zero)
            {
                return null;
            }
            IntPtr dir = IntPtr.Zero;
            if (WithPath(path, p => MobileDeviceInterop.AfcDirectoryOpen(afc, p, ref dir)) != 0 || dir == IntPtr.Zero)
            {
                return null;
            }
            List<string> names = new List<string>();
            string name = null;
            while (MobileDeviceInterop.ReadDirectoryEntryName(afc, dir, ref name) == 0 && name != null)
            {
                if (name != "." && name != "..")
                {
                    names.Add(name);
                }
            }
            MobileDeviceInterop.AfcDirectoryClose(afc, dir);
            names.Sort(StringComparer.OrdinalIgnoreCase);
            return names;
        }

        private static string Join(string folder, string name)
        {
            return folder.TrimEnd('/') + "/" + name;
        }

        /// <summary>
        /// The names of the files in a folder; with includeDirectories its folders as well.
        /// </summary>
        public string[] GetFiles(IntPtr afc, string path, bool includeDirectories)
        {
            List<string> names = ReadDirectory(afc, path);
            if (names == null)
            {
                return new string[0];
            }
            if (!includeDirectories)
            {
                names.RemoveAll(n => IsDirectory(afc, Join(path, n)));
            }
            return names.ToArray();
        }

        public string[] GetFiles(IntPtr afc, string path)
        {
            return GetFiles(afc, path, false);
        }

        public string[] GetFiles(string path, bool includeDirectories)
        {
            return GetFiles(DefaultAfcHandle, path, includeDirectories);
        }

        public string[] GetFiles(string path)
        {
            return GetFiles(DefaultAfcHandle, path, false);
        }

        public string[] GetFilesByAFC(string path, bool includeDirectories)
        {
            return GetFiles(MobileAfcHandle, path, includeDirectories);
        }

        /// <summary>
        /// The names of the folders in a folder.
        /// </summary>
        public string[] GetDirectories(IntPtr afc, string path)
        {
            List<string> names = ReadDirectory(afc, path);
            if (names == null)
            {
                return new string[0];
            }
            names.RemoveAll(n => !IsDirectory(afc, Join(path, n)));
            return names.ToArray();
        }

        public string[] GetDirectories(string path)
        {
            return GetDirectories(DefaultAfcHandle, path);
        }

        /// <summary>
        /// Whether a folder holds a folder other than those named in except.
        /// </summary>
        public bool HasSubFolders(string path, string[] except)
        {
            foreach (string name in GetDirectories(path))
            {
                if (Array.IndexOf(except ?? new string[0], name) < 0)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// The full paths of what a folder holds; with recursive, of what its folders hold too.
        /// </summary>
        public string[] GetFileSystemEntries(IntPtr afc, string path, bool recursive)
        {
            List<string> result = new List<string>();
            List<string> names = ReadDirectory(afc, path);
            if (names != null)
            {
                foreach (string name in names)
                {
                    string full = Join(path, name);
                    result.Add(full);
                    if (recursive && IsDirectory(afc, full))
                    {
                        result.AddRange(GetFileSystemEntries(afc, full, true));
                    }
                }
            }
            return result.ToArray();
        }

        public bool CreateDirectory(IntPtr afc, string path)
        {
            return afc != IntPtr.Zero && WithPath(path, p => MobileDeviceInterop.AfcDirectoryCreate(afc, p)) == 0;
        }

        public bool CreateDirectory(string path)
        {
            return CreateDirectory(DefaultAfcHandle, path);
        }

        public bool CreateDirectoryByAFC(string path)
        {
            return CreateDirectory(MobileAfcHandle, path);
        }

        /// <summary>
        /// Makes a folder through the root service (a jailbroken phone's whole file system).
        /// </summary>
        public bool CreateDirectoryAsRoot(string path)
        {
            return Jailbreaked && CreateDirectory(mRootAfc, path);
        }

        public bool CreateFolder(string path, IntPtr afc)
        {
            return Exists(afc, path) || CreateDirectory(afc, path);
        }

        public bool CreateFolder(string path)
        {
            return CreateFolder(path, DefaultAfcHandle);
        }

        /// <summary>
        /// Makes the folder unless it is there.
        /// </summary>
        public bool CheckFolder(string path, IntPtr afc)
        {
            return CreateFolder(path, afc);
        }

        public bool CheckFolder(string path)
        {
            return CreateFolder(path, DefaultAfcHandle);
        }

        public bool Rename(IntPtr afc, string oldPath, string newPath)
        {
            if (afc == IntPtr.Zero)
            {
                return false;
            }
            IntPtr from = NativeString(oldPath), to = NativeString(newPath);
            try
            {
                return MobileDeviceInterop.AfcRenamePath(afc, from, to) == 0;
            }
            finally
            {
                Marshal.FreeHGlobal(from);
                Marshal.FreeHGlobal(to);
            }
        }

        public bool Rename(string oldPath, string newPath)
        {
            return Rename(DefaultAfcHandle, oldPath, newPath);
        }

        public bool DeleteFile(IntPtr afc, string path)
        {
            return afc != IntPtr.Zero && WithPath(path, p => MobileDeviceInterop.AfcRemovePath(afc, p)) == 0;
        }

        public bool DeleteFile(string path)
        {
            return DeleteFile(DefaultAfcHandle, path);
        }

        public bool DeleteFileByAFC(string path)
        {
            return DeleteFile(MobileAfcHandle, path);
        }

        /// <summary>
        /// Removes a folder; with recursive what it holds first. The handler hears of every path
        /// removed and may cancel.
        /// </summary>
        public bool DeleteDirectory(IntPtr afc, string path, bool recursive, FileDeleteHandler handler)
        {
            if (recursive)
            {
                foreach (string name in ReadDirectory(afc, path) ?? new List<string>())
                {
                    string full = Join(path, name);
                    bool removed = IsDirectory(afc, full) ? DeleteDirectory(afc, full, true, handler) : DeleteFile(afc, full);
                    if (!removed)
                    {
                        return false;
                    }
                    if (handler != null)
                    {
                        FileDeleteEventArgs args = new FileDeleteEventArgs(full);
                        handler(args);
                        if (args.Cancel)
                        {
                            return false;
                        }
                    }
                }
            }
            return DeleteFile(afc, path);
        }

        public bool DeleteDirectory(IntPtr afc, string path, bool recursive)
        {
            return DeleteDirectory(afc, path, recursive, null);
        }

        public bool DeleteDirectory(string path, bool recursive)
        {
            return DeleteDirectory(DefaultAfcHandle, path, recursive, null);
        }

        public bool DeleteDirectoryByAFC(string path, bool recursive)
        {
            return DeleteDirectory(MobileAfcHandle, path, recursive, null);
        }

        public bool DeleteDirectoryByAFC(string path)
        {
            return DeleteDirectory(MobileAfcHandle, path, true, null);
        }

        public bool DeleteFolder(string path)
        {
            return DeleteDirectory(DefaultAfcHandle, path, true, null);
        }

        /// <summary>
        /// Removes a file or a folder with what it holds, through the media service.
        /// </summary>
        public bool DeleteByAFC(string path)
        {
            return IsDirectoryByAFC(path) ? DeleteDirectory(MobileAfcHandle, path, true, null) : DeleteFileByAFC(path);
        }

        /// <summary>
        /// Copies a phone file to the PC. The handler hears of every block and may cancel; a
        /// cancelled or failed copy leaves no file behind.
        /// </summary>
        public bool DownFromPhone(IntPtr afc, string pathOnPhone, string pathOnPC, DataTransferEventHandler handler)
        {
            iPhoneFileInfo info = GetFileInfo(afc, pathOnPhone);
            if (info == null || info.isDirectory)
            {
                return false;
            }
            DataTransferEventArgs args = new DataTransferEventArgs(pathOnPC, pathOnPhone, info.st_size);
            bool ok = false;
            try
            {
                string folder = System.IO.Path.GetDirectoryName(pathOnPC);
                if (!string.IsNullOrEmpty(folder))
                {
                    Directory.CreateDirectory(folder);
                }
                using (iPhoneFile source = iPhoneFile.OpenRead(this, afc, pathOnPhone))
                using (FileStream target = File.Create(pathOnPC))
                {
                    ok = Copy(source, target, args, handler);
                }
            }
            catch (IOException ex)
            {
                args.LastErrMsg = ex.Message;
                args.ErrorType = ErrorType.ReadFailed;
            }
            catch (UnauthorizedAccessException ex)
            {
                args.LastErrMsg = ex.Message;
                args.ErrorType = ErrorType.WriteFailed;
            }
            if (!ok)
            {
                try { File.Delete(pathOnPC); } catch (IOException) { }
            }
            return ok;
        }

        public bool DownFromPhone(IntPtr afc, string pathOnPhone, string pathOnPC)
        {
            return DownFromPhone(afc, pathOnPhone, pathOnPC, null);
        }

        public bool DownFromPhone(string pathOnPhone, string pathOnPC, DataTransferEventHandler handler)
        {
            return DownFromPhone(DefaultAfcHandle, pathOnPhone, pathOnPC, handler);
        }

        public bool DownFromPhone(string pathOnPhone, string pathOnPC)
        {
            return DownFromPhone(DefaultAfcHandle, pathOnPhone, pathOnPC, null);
        }

        public bool DownFromPhoneByAFC(string pathOnPhone, string pathOnPC, DataTransferEventHandler handler)
        {
            return DownFromPhone(MobileAfcHandle, pathOnPhone, pathOnPC, handler);
        }

        public bool DownFromPhoneByAFC(string pathOnPhone, string pathOnPC)
        {
            return DownFromPhone(MobileAfcHandle, pathOnPhone, pathOnPC, null);
        }

        public bool DeviceTo(string pathOnPhone, string pathOnPC)
        {
            return DownFromPhone(pathOnPhone, pathOnPC);
        }

        /// <summary>
        /// Copies a PC file (or a PC folder with all it holds) to the phone, replacing what is
        /// there. The handler hears of every block and may cancel; a cancelled or failed copy of
        /// a file leaves no file on the phone.
        /// </summary>
        public bool CopyToPhone(IntPtr afc, string pathOnPC, string pathOnPhone, DataTransferEventHandler handler)
        {
            if (afc != IntPtr.Zero && Directory.Exists(pathOnPC))
            {
                return CopyFolderToPhone(afc, pathOnPC, pathOnPhone, handler);
            }
            if (afc == IntPtr.Zero || !File.Exists(pathOnPC))
            {
                return false;
            }
            DataTransferEventArgs args = new DataTransferEventArgs(pathOnPC, pathOnPhone, new FileInfo(pathOnPC).Length);
            bool ok = false;
            try
            {
                using (FileStream source = File.OpenRead(pathOnPC))
                using (iPhoneFile target = iPhoneFile.OpenWrite(this, afc, pathOnPhone))
                {
                    ok = Copy(source, target, args, handler);
                }
            }
            catch (IOException ex)
            {
                args.LastErrMsg = ex.Message;
                args.ErrorType = ErrorType.WriteFailed;
            }
            if (!ok)
            {
                DeleteFile(afc, pathOnPhone);
            }
            return ok;
        }

        public bool CopyToPhone(IntPtr afc, string pathOnPC, string pathOnPhone)
        {
            return CopyToPhone(afc, pathOnPC, pathOnPhone, null);
        }

        public bool CopyToPhone(string pathOnPC, string pathOnPhone, DataTransferEventHandler handler)
        {
            return CopyToPhone(DefaultAfcHandle, pathOnPC, pathOnPhone, handler);
        }

        public bool CopyToPhone(string pathOnPC, string pathOnPhone)
        {
            return CopyToPhone(DefaultAfcHandle, pathOnPC, pathOnPhone, null);
        }

        public bool CopyToPhoneByAFC(string pathOnPC, string pathOnPhone, DataTransferEventHandler handler, List<string> failed, ref bool cancel, ref ErrorType errorType)
        {
            bool stop = cancel;
            ErrorType error = errorType;
            bool ok = !stop && CopyToPhone(MobileAfcHandle, pathOnPC, pathOnPhone, e =>
            {
                handler?.Invoke(e);
                if (e.Cancel)
                {
                    stop = true;
                }
                error = e.ErrorType;
            });
            cancel = stop;
            errorType = error;
            if (!ok && failed != null)
            {
                failed.Add(pathOnPC);
            }
            return ok;
        }

        public bool CopyToPhoneByAFC(string pathOnPC, string pathOnPhone, DataTransferEventHandler handler, List<string> failed, ref bool cancel)
        {
            ErrorType errorType = ErrorType.None;
            return CopyToPhoneByAFC(pathOnPC, pathOnPhone, handler, failed, ref cancel, ref errorType);
        }

        public bool CopyToPhoneByAFC(string pathOnPC, string pathOnPhone, DataTransferEventHandler handler, List<string> failed)
        {
            bool cancel = false;
            return CopyToPhoneByAFC(pathOnPC, pathOnPhone, handler, failed, ref cancel);
        }

        public bool CopyToPhoneByAFC(string pathOnPC, string pathOnPhone)
        {
            return CopyToPhone(MobileAfcHandle, pathOnPC, pathOnPhone, null);
        }

        private static bool Copy(Stream source, Stream target, DataTransferEventArgs args, DataTransferEventHandler handler)
        {
            byte[] buffer = new byte[AfcBlockSize];
            DateTime start = DateTime.Now;
            int read;
            while ((read = source.Read(buffer, 0, buffer.Length)) > 0)
            {
                target.Write(buffer, 0, read);
                args.TransSize += read;
                args.LastTransSize = read;
                double seconds = (DateTime.Now - start).TotalSeconds;
                args.Speed = seconds > 0 ? (int)Math.Min(int.MaxValue, args.TransSize / seconds) : 0;
                if (handler != null)
                {
                    handler(args);
                    if (args.Cancel)
                    {
                        args.ErrorType = ErrorType.Canceled;
                        return false;
                    }
                }
            }
            args.Success = true;
            return true;
        }

        /// <summary>
        /// The text of a phone file, empty when it cannot be read.
        /// </summary>
        public string ReadFile(string path, bool useDefaultAfc)
        {
            IntPtr afc = useDefaultAfc ? DefaultAfcHandle : MobileAfcHandle;
            if (GetFileInfo(afc, path) == null)
            {
                return string.Empty;
            }
            using (iPhoneFile file = iPhoneFile.OpenRead(this, afc, path))
            using (StreamReader reader = new StreamReader(file, Encoding.UTF8))
            {
                return reader.ReadToEnd();
            }
        }

        /// <summary>
        /// Copies a property list from the phone and saves it as an XML property list.
        /// </summary>
        public bool GetXML(string pathOnPhone, string xmlPath)
        {
            string temp = System.IO.Path.GetTempFileName();
            try
            {
                if (!DownFromPhone(pathOnPhone, temp))
                {
                    return false;
                }
                object plist = CoreFoundation.ReadPlist(temp);
                return plist != null && CoreFoundation.WritePlist(plist, xmlPath);
            }
            finally
            {
                File.Delete(temp);
            }
        }

        public string GetDirectoryName(string path)
        {
            string trimmed = (path ?? string.Empty).TrimEnd('/');
            int slash = trimmed.LastIndexOf('/');
            return slash <= 0 ? "/" : trimmed.Substring(0, slash);
        }

        public string GetFileName(string path)
        {
            string trimmed = (path ?? string.Empty).TrimEnd('/');
            return trimmed.Substring(trimmed.LastIndexOf('/') + 1);
        }

        public string GetExtension(string path)
        {
            string name = GetFileName(path);
            int dot = name.LastIndexOf('.');
            return dot < 0 ? string.Empty : name.Substring(dot);
        }

        /// <summary>
        /// A media path as the root service of a jailbroken phone names it
        /// (/DCIM becomes /var/mobile/Media/DCIM).
        /// </summary>
        public string FormatToMobilePath(string path)
        {
            string media = iPath.UserMediaFolder.TrimEnd('/');
            if (string.IsNullOrEmpty(path) || path.StartsWith(media, StringComparison.Ordinal))
            {
                return path;
            }
            return media + "/" + path.TrimStart('/');
        }

        public string GetMobilePath(string path)
        {
            return Jailbreaked ? FormatToMobilePath(path) : path;
        }

        /// <summary>
        /// Where a path of the media service lies in the phone's whole file system.
        /// </summary>
        public string RelativeToAbsoluteFilePath(string path)
        {
            return FormatToMobilePath(path);
        }

        /// <summary>
        /// Unpacks a zip file on the PC into a folder on the phone; the number of files written,
        /// -1 when it failed or was cancelled.
        /// </summary>
        internal int UnzipFileToPhone(IntPtr afc, string zipPath, string targetPath, DataTransferEventHandler handler)
        {
            int count = 0;
            try
            {
                using (ICSharpCode.SharpZipLib.Zip.ZipInputStream zip = new ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(zipPath)))
                {
                    ICSharpCode.SharpZipLib.Zip.ZipEntry entry;
                    while ((entry = zip.GetNextEntry()) != null)
                    {
                        string name = entry.Name.Replace('\\', '/');
                        if (name.Contains(".."))
                        {
                            continue;
                        }
                        string target = Join(targetPath, name.TrimEnd('/'));
                        if (entry.IsDirectory)
                        {
                            CheckFolder(target, afc);
                            continue;
                        }
                        CheckFolder(GetDirectoryName(target), afc);
                        using (iPhoneFile file = iPhoneFile.OpenWrite(this, afc, target))
                        {
                            if (!Copy(zip, file, new DataTransferEventArgs(zipPath, target, entry.Size), handler))
                            {
                                return -1;
                            }
                        }
                        count++;
                    }
                }
            }
            catch (IOException)
            {
                return -1;
            }
            catch (ICSharpCode.SharpZipLib.SharpZipBaseException)
            {
                return -1;
            }
            return count;
        }

        /// <summary>
        /// A whole phone file in memory, null when it cannot be read.
        /// </summary>
        internal MemoryStream ReadFileFromPhone(IntPtr afc, string path, DataTransferEventHandler handler)
        {
            iPhoneFileInfo info = GetFileInfo(afc, path);
            if (info == null || info.isDirectory)
            {
                return null;
            }
            MemoryStream result = new MemoryStream();
            using (iPhoneFile source = iPhoneFile.OpenRead(this, afc, path))
            {
                if (!Copy(source, result, new DataTransferEventArgs(null, path, info.st_size), handler))
                {
                    return null;
                }
            }
            result.Position = 0;
            return result;
        }
    }
}
