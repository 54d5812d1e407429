namespace Welmero.CoreFoundation
{
    /// <summary>Display formats the other version's app pages read (quameVik frmDeviceApp.FileSharingAndRepair).</summary>
    public static class StringResources
    {
        /// <summary>The lowest iOS an app runs on, added to its tooltip: {0} the version, {1} the caller's note.</summary>
        public static string VersionPrerun
        {
            get { return " (iOS {0}+) {1}"; }
        }
    }
}
