using System;
using System.Globalization;

namespace Welmero.CoreFoundation
{
    /// <summary>Where an offered update comes from.</summary>
    public enum SoftUpdateSource
    {
        AppStore = 0,
        ITunes = 1,
        ForUpdate = 2,
        RaSoft = 3,
        kWelmeroServerInstall = 4,
        kWelmeroServerUpdate = 5
    }

    /// <summary>An installed or local package together with the update the service offers for it.</summary>
    public partial class UpdatePackageInfo : FileSharingPackageInfo
    {
        public SoftUpdatePara SoftUpdatePara { get; set; }
        public SoftUpdateSource SoftUpdateSource { get; set; }

        /// <summary>The package and version the update replaces.</summary>
        public string OldPackagePath { get; set; }
        public string OldVersion { get; set; }

        /// <summary>
        /// A number made of the first four parts of the version (each 0 - 999), so that newer
        /// versions give larger numbers: "1.2.3" gives 1002003000.
        /// </summary>
        public long GetVerCheckCode()
        {
            string[] parts = (Version ?? string.Empty).Split('.');
            long code = 0;
            for (int i = 0; i < 4; i++)
            {
                long n = 0;
                if (i < parts.Length)
                    long.TryParse(parts[i].Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out n);
                code = code * 1000 + Math.Min(999, Math.Max(0, n));
            }
            return code;
        }
    }
}
