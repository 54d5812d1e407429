namespace Welmero.CoreFoundation
{
    public partial class PackageInfo
    {
        public CrakedInfo CrackedInfo { get; set; }
    }
}
