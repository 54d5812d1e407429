using System;

namespace Welmero.Device
{
    public delegate void InstallApplicationEventHandler(object sender, InstallApplicationEventArgs e);

    /// <summary>
    /// A step of installing a package; TransferProgress and InstallProgressValue are percents.
    /// </summary>
    public class InstallApplicationEventArgs : EventArgs
    {
        public InstallApplicationEventArgs(InstallapplicationProgress progress)
        {
            InstallProgress = progress;
        }

        public InstallApplicationEventArgs(InstallapplicationProgress progress, string packagePath, int percent, string lastErrMsg)
        {
            InstallProgress = progress;
            PackagePath = packagePath;
            Percent = percent;
            LastErrMsg = lastErrMsg;
        }

        public InstallapplicationProgress InstallProgress { get; set; }

        public string PackagePath { get; set; }

        public string Identifier { get; set; }

        public int Percent { get; set; }

        public string Status { get; set; }

        public string LastErrMsg { get; set; }

        public kAMDError ErrorCode { get; set; }
    }
}
