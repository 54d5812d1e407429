using System;

namespace Welmero.CoreFoundation
{
    /// <summary>Whether a package is a cracked (re-signed) copy. The spellings the code uses name the same states.</summary>
    public enum CrakedInfo
    {
        Unknown = 0,
        None = Unknown,
        All = 1,
        Normal = 2,
        UnCracked = 3,
        UnCraked = UnCracked,
        UnCrake = UnCracked,
        NoCraked = UnCracked,
        Cracked = 4,
        Craked = Cracked,
        CrakedResign = 5,
        Pirated = 6,
        Piratedx = 7,
        Installed = 8,
        KCrakedInfoIntegral = 9,
        Installed_InstallationUrl = 10,
        Installed_Warranty = 11
    }

    /// <summary>A newer version of a package that the update service offers.</summary>
    public partial class SoftUpdatePara
    {
        public SoftUpdatePara()
        {
            ShortHandType = ShortHandType.Normal;
        }

        /// <summary>An update of a package that lies on this computer.</summary>
        public SoftUpdatePara(string iconUrl, string packagePath, bool isLocal) : this()
        {
            IconUrl = iconUrl;
            Url = packagePath;
            SoftUpdateUrl = packagePath;
            IsLocal = isLocal;
        }

        public string Key { get; set; }
        public string Identifier { get; set; }
        public string Name { get; set; }
        public string Version { get; set; }

        /// <summary>The version as this program's store gives it.</summary>
        public string WelmeroVersion { get; set; }

        public string SoftId { get; set; }
        public string IconUrl { get; set; }

        /// <summary>The page or share address of the update.</summary>
        public string Url { get; set; }

        /// <summary>The download address of the update.</summary>
        public string SoftUpdateUrl { get; set; }

        public ShortHandType ShortHandType { get; set; }
        public CrakedInfo CrackedInfo { get; set; }

        /// <summary>An older version than the one installed (a way back).</summary>
        public bool IsBackInfo { get; set; }

        public bool IsLocal { get; set; }

        /// <summary>Offered by the store the program's channel belongs to.</summary>
        public bool IsChannel { get; set; }

        public override string ToString()
        {
            return Identifier + " " + Version;
        }
    }

    /// <summary>The sale dates of a device as the service reports them.</summary>
    public class SalesInfoPara
    {
        public string PurchaseDate { get; set; }
        public string LastUnbrickDate { get; set; }
        public string CovEndDate { get; set; }
        public string PurchCountry { get; set; }
    }
}
