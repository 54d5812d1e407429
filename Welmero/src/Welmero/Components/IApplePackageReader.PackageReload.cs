using Welmero.CoreFoundation;

namespace Welmero.Components
{
    public partial interface IApplePackageReader
    {
        /// <summary>A package has been read while the list loads: its place and the number of
        /// packages read in this load, and the source (the window) that asked for the load.</summary>
        delegate void PackageReloadEventHandler(PackageInfo package, int index, int packagesCount, string source);

        event PackageReloadEventHandler PackageReload;

        /// <summary>Adds the package at the path, or every package in the folder at the path, to the list.</summary>
        void CollectLocalSoft(string path);

        /// <summary>The Apple ID signed in to the store: the listed packages carry it as their LoginAppleId.</summary>
        void LoginWithAppleid(string appleId);
    }
}
