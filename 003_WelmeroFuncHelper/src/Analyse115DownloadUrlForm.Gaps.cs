using Welmero.CoreFoundation;

namespace Welmero.FuncHelper
{
    /// <summary>Tells the caller that a checked net-disk address was worked out for a waiting download task.</summary>
    public delegate void CompleteAsyncAnalyseUrlHandler(object sender, MultiThreadDownloadItem item);

    public partial class Analyse115DownloadUrlForm
    {
        /// <summary>The panels the dialog shows: analysing, sign-in, and the check-code steps.</summary>
        public enum View
        {
            Analyse,
            Login,
            VerifyGetCode,
            VerifyHaveCode,
            VerifyGetAddress,
            VerifyInputCodeError
        }
    }
}
