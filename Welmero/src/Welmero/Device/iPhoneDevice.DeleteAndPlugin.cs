namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>Removes the file or the folder (with what it holds) at that path; false when it could not.</summary>
        public bool Delete(string path)
        {
            return IsDirectory(path) ? DeleteDirectory(path, true) : DeleteFile(path);
        }

        /// <summary>
        /// Puts the screenshot plugin on the phone: the plugin package holds the developer disk
        /// image (its "Home" file) and the image's signature (its "Completed" file), which the
        /// phone mounts; false when the phone did not mount it.
        /// </summary>
        public bool InstallPlugin(string imageFile, string signatureFile)
        {
            return SendMobileImageMounter(imageFile, signatureFile);
        }

        /// <summary>Whether the screenshot plugin is in place: the phone runs its screenshot service.</summary>
        public bool ScreenshotPluginInstalled
        {
            get { return StartScreenshot(); }
        }
    }
}
