namespace Welmero.CoreFoundation
{
    public partial class tbDeviceInfoCache
    {
        /// <summary>Keeps the phone's values (replacing those kept under its serial number).</summary>
        public void SetDevice(tbDeviceInfo info)
        {
            AddOrUpdateDeviceInfo(info);
        }
    }
}
