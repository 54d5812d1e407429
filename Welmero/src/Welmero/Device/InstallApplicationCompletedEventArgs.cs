using System;
using Welmero.CoreFoundation;

namespace Welmero.Device
{
    public delegate void InstallApplicationCompletedEventHandler(object sender, InstallApplicationCompletedEventArgs e);

    public class InstallApplicationCompletedEventArgs : EventArgs
    {
        public InstallApplicationCompletedEventArgs(FileSharingPackageInfo info)
        {
            Info = info;
        }

        public FileSharingPackageInfo Info { get; private set; }

        public string Identifier { get { return Info != null ? Info.Identifier : null; } }
    }
}
