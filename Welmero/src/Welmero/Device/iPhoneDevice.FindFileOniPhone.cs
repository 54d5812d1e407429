namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>Whether the file (a path of the phone's media folder) is still on the phone (the file screen's favourites).</summary>
        public bool FindFileOniPhone(string path)
        {
            return !string.IsNullOrEmpty(path) && Exists(path);
        }
    }
}
