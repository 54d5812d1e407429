namespace Welmero.CoreFoundation
{
    public partial class tbDeviceInfoCache
    {
        /// <summary>
        /// The key of the bookkeeping record of when the phones were last sent (as in
        /// tbVersionInfoCache); this cache keeps that time apart (GetUploadTime), so no phone's
        /// record has this key.
        /// </summary>
        public readonly string UPLOADTIMEKEY = "UploadTime";
    }
}
