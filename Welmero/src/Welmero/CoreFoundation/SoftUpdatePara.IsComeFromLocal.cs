namespace Welmero.CoreFoundation
{
    public partial class SoftUpdatePara
    {
        /// <summary>The update is a package on this computer.</summary>
        public bool IsComeFromLocal
        {
            get { return IsLocal; }
        }
    }
}
