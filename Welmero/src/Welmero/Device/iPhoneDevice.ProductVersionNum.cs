namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>The system version as a number (5.1 is 510), as the media screens name it.</summary>
        public int ProductVersionNum
        {
            get { return VersionNumber; }
        }
    }
}
