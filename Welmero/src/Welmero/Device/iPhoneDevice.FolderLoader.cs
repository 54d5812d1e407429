using System;

namespace Welmero.Device
{
    /// <summary>What the other version's folder loader (quameVik.frmFile.ThreadLoad) asks of the device.</summary>
    public partial class iPhoneDevice
    {
        /// <summary>The iTunes media folder of the phone's media area (iPath.iTunesBkMediaFolder of the media service).</summary>
        public const string iTunesBackup_Media = "/iTunes_Control/iTunes";

        /// <summary>The names in a folder reached through the file service given (GetFiles under the loader's name).</summary>
        public string[] GetFileList(IntPtr afc, string path, bool includeDirectories)
        {
            return GetFiles(afc, path, includeDirectories);
        }

        /// <summary>The file service that reaches the phone's internal folders: the root service of a jailbroken phone, else the media service.</summary>
        public IntPtr InternalDirectoryDomainString
        {
            get { return DefaultAfcHandle; }
        }
    }
}
