using System;
using System.Collections.Generic;
using System.IO;

namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>
        /// Whether a jailbroken phone still refuses applications that are not signed for it: it
        /// does so until the AppSync patch is installed.
        /// </summary>
        public bool IsCpappslocked
        {
            get { return Jailbreaked && !Exists(mRootAfc, "/Library/MobileSubstrate/DynamicLibraries/AppSync.dylib"); }
        }

        /// <summary>
        /// Copies a phone file, or a phone folder with all it holds, to the PC; every PC file
        /// written is added to written. A folder counts as copied when all its files are.
        /// </summary>
        public bool DownFromPhone(IntPtr afc, string pathOnPhone, string pathOnPC, DataTransferEventHandler handler, List<string> written)
        {
            iPhoneFileInfo info = GetFileInfo(afc, pathOnPhone);
            if (info == null)
            {
                return false;
            }
            if (!info.isDirectory)
            {
                bool ok = DownFromPhone(afc, pathOnPhone, pathOnPC, handler);
                if (ok && written != null)
                {
                    written.Add(pathOnPC);
                }
                return ok;
            }
            Directory.CreateDirectory(pathOnPC);
            bool all = true;
            foreach (string name in GetFiles(afc, pathOnPhone, true))
            {
                if (!DownFromPhone(afc, Join(pathOnPhone, name), System.IO.Path.Combine(pathOnPC, name), handler, written))
                {
                    all = false;
                }
            }
            return all;
        }

        /// <summary>
        /// Copies a PC folder with all it holds to the phone (into pathOnPhone, which is made);
        /// it counts as copied when all its files are.
        /// </summary>
        private bool CopyFolderToPhone(IntPtr afc, string folderOnPC, string pathOnPhone, DataTransferEventHandler handler)
        {
            if (!Exists(afc, pathOnPhone) && !CreateDirectory(afc, pathOnPhone))
            {
                return false;
            }
            bool all = true;
            foreach (string entry in Directory.GetFileSystemEntries(folderOnPC))
            {
                if (!CopyToPhone(afc, entry, Join(pathOnPhone, System.IO.Path.GetFileName(entry)), handler))
                {
                    all = false;
                }
            }
            return all;
        }
    }
}
