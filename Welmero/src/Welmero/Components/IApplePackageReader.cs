using System.Collections.Generic;
using System.Runtime.CompilerServices;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>Stage of loading the app packages of a folder.</summary>
    public enum ApplePackageReaderSchedule
    {
        None,
        Start,
        ReadDataFromDatabase,
        GetAppData,
        Plist,
        Signing,
        LoadIconImage,
        ReLoadImageIcon,
        Complete,
    }

    /// <summary>
    /// The packages a reader held before its last load. A type holds one indexed property
    /// only, so this one stands in an interface of its own, which IApplePackageReader takes in.
    /// </summary>
    public interface IApplePackageReaderOldPackages
    {
        [IndexerName("OldPackages")]
        List<PackageInfo> this[bool isReload] { get; }
    }

    /// <summary>Reads the app packages (.ipa) kept in the watched folders and keeps their list.</summary>
    public partial interface IApplePackageReader : IApplePackageReaderOldPackages
    {
        /// <summary>What is being done to a package.</summary>
        enum Action
        {
            Add,
            AddOrUpdate,
            Remove,
            RemoveAndDeleteFile,
            DELETE_FILE,
            Reading,
            Uncompress,
            Signing,
            RSASigning,
            NOTIFY_FAVOURITES_CHANGED,
        }

        delegate void PackageAddEventHandler(List<PackageInfo> packages);
        delegate void PackageRemovedEventHandler(List<PackageInfo> lstPackages);
        delegate void LoadProgressEventHandler(int iCurrentPercent, int iTotalNum, string tg, Action act, string appname);
        delegate void PackageReloadCompletedEventHandler(List<PackageInfo> packages, string tg);
        delegate void PackageLoadScheduleEventHandler(string tg, ApplePackageReaderSchedule sch);

        event PackageAddEventHandler PackageAdd;
        event PackageRemovedEventHandler PackageRemoved;
        event LoadProgressEventHandler LoadProgress;
        event PackageReloadCompletedEventHandler PackageReloadCompleted;
        event PackageLoadScheduleEventHandler PackageLoadSchedule;

        void Load(string source, bool isRefresh);
        void AddPackage(string strPath);
        void AddPackage(List<string> lstPath);
        object RemovePackage(PackageInfo packInfo, Action act);
        bool RemovePackage(List<PackageInfo> lstPackages, Action act);
        /// <summary>The packages read; isiTunesExcept leaves out those of the iTunes folder.</summary>
        [IndexerName("Packages")]
#pragma warning disable CS1066 // the default stays in the metadata, which the implementing VB property needs
        new List<PackageInfo> this[bool isiTunesExcept = false] { get; }
#pragma warning restore CS1066
        bool HadLoad { get; }
        bool IsLoadCompleted { get; }
        void CheckWatchFolderUpdate();
    }
}
