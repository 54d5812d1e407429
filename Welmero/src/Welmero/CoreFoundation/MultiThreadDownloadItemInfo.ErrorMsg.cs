namespace Welmero.CoreFoundation
{
    public partial class MultiThreadDownloadItemInfo
    {
        private string mErrorMsg = string.Empty;

        /// <summary>Why the last download of the item failed (the downloader's error text), empty when it did not fail.</summary>
        public string ErrorMsg
        {
            get { return mErrorMsg; }
            set { mErrorMsg = value ?? string.Empty; }
        }
    }
}
