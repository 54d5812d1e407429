namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>The last part of a path on the phone without its extension.</summary>
        public string GetFileNameWithoutExtension(string path)
        {
            string name = GetFileName(path);
            int dot = name.LastIndexOf('.');
            return dot < 0 ? name : name.Substring(0, dot);
        }
    }
}
