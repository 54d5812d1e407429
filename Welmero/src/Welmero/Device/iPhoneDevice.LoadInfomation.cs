namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>
        /// Reads the phone's identity (product type, version, serial number) into the device so
        /// that later reads answer from it; refresh drops what was read before and reads again.
        /// </summary>
        public void LoadInfomation(bool refresh)
        {
            if (refresh)
            {
                mProductType = null;
                mProductVersion = null;
                mSerialNumber = null;
            }
            if (!mConnected && !Connect())
            {
                return;
            }
            string productType = ProductType;
            string productVersion = ProductVersion;
            string serialNumber = SerialNumber;
        }
    }
}
