using System;
using System.Collections.Generic;
using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// What a download task fetches and where it writes it, and how far it got. The task list of
    /// <see cref="MultiThreadDownload"/> is kept as these records.
    /// </summary>
    public partial class MultiThreadDownloadItemInfo
    {
        public MultiThreadDownloadItemInfo()
        {
            Class = ResourceClass.Resource;
            Type = ResourceType.Other;
            Status = TaskState.Unstart;
            Source = TaskSource.HandTask;
            CreateTime = DateTime.Now;
            // The pages read these as text (SourceUrl.Length, UrlId.Length, the update list's key).
            SourceUrl = UrlId = Identifier = Version = string.Empty;
        }

        /// <summary>Number of the task in the task list.</summary>
        public long TaskID { get; set; }

        /// <summary>Address the file is fetched from.</summary>
        public string Url { get; set; }

        /// <summary>The page or share address the download came from.</summary>
        public string SourceUrl { get; set; }

        /// <summary>Server-side id of the address (software update, share link).</summary>
        public string UrlId { get; set; }

        /// <summary>Another name of <see cref="UrlId"/>: the server's id of the address the task was loaded from.</summary>
        public string LoadId
        {
            get { return UrlId; }
            set { UrlId = value; }
        }

        /// <summary>The addresses the file can be fetched from (address, referrer); the first is taken when Url is not set.</summary>
        public List<KeyValuePair<string, string>> ListUrl { get; } = new List<KeyValuePair<string, string>>();
        public string ItunesUrl { get; set; }
        public string AppleUrl { get; set; }
        public string Cookie { get; set; }
        public string ReferenceUrl { get; set; }
        public string Token { get; set; }
        public bool IsSubscribe { get; set; }

        /// <summary>File name of the download.</summary>
        public string Name { get; set; } = "";

        /// <summary>Text shown for the task (the name when none is set).</summary>
        public string Title
        {
            get { return string.IsNullOrEmpty(mTitle) ? Name : mTitle; }
            set { mTitle = value; }
        }
        private string mTitle;

        public string Description { get; set; }

        /// <summary>Folder the file is written to.</summary>
        public string SavePath { get; set; }

        /// <summary>Another name of <see cref="SavePath"/>.</summary>
        public string SaveFolder
        {
            get { return SavePath; }
            set { SavePath = value; }
        }

        /// <summary>Another name of <see cref="SavePath"/>.</summary>
        public string Folder
        {
            get { return SavePath; }
            set { SavePath = value; }
        }

        /// <summary>The file the download makes: the save folder and the name, unless set otherwise.</summary>
        public string FilePath
        {
            get
            {
                if (!string.IsNullOrEmpty(mFilePath))
                    return mFilePath;
                if (string.IsNullOrEmpty(Name))
                    return string.Empty;
                return Path.Combine(string.IsNullOrEmpty(SavePath) ? global::Welmero.CoreFoundation.Folder.DownloadFolder : SavePath, Name);
            }
            set { mFilePath = value; }
        }
        private string mFilePath;

        /// <summary>Other names of <see cref="FilePath"/>.</summary>
        public string FullFilePath { get { return FilePath; } }
        public string LocalPath { get { return FilePath; } }
        public string DownloadPath { get { return FilePath; } }

        /// <summary>The file the download writes into until it is complete.</summary>
        public string TempPath
        {
            get { return string.IsNullOrEmpty(FilePath) ? string.Empty : FilePath + ".tmp"; }
        }

        public string IconPath { get; set; }

        public ResourceClass Class { get; set; }

        /// <summary>Another name of <see cref="Class"/>.</summary>
        public ResourceClass ResourceClass
        {
            get { return Class; }
            set { Class = value; }
        }

        public ResourceType Type { get; set; }

        /// <summary>Category text of the resource (an app's genre and the like).</summary>
        public string Category { get; set; }

        public TaskState Status { get; set; }

        /// <summary>Other names of <see cref="Status"/>.</summary>
        public TaskState TaskState
        {
            get { return Status; }
            set { Status = value; }
        }
        public TaskState ItemState
        {
            get { return Status; }
            set { Status = value; }
        }

        public TaskSource Source { get; set; }

        /// <summary>Another name of <see cref="Source"/>.</summary>
        public TaskSource TaskSource
        {
            get { return Source; }
            set { Source = value; }
        }

        /// <summary>Size of the file in bytes (0 while unknown).</summary>
        public long ResourceSize { get; set; }

        /// <summary>Another name of <see cref="ResourceSize"/>.</summary>
        public long Size
        {
            get { return ResourceSize; }
            set { ResourceSize = value; }
        }

        /// <summary>Bytes written so far.</summary>
        public long ReceiveSize { get; set; }

        /// <summary>Per cent done (0 - 100).</summary>
        public int Progress
        {
            get { return ResourceSize > 0 ? (int)Math.Min(100, ReceiveSize * 100 / ResourceSize) : (Status == TaskState.Completed ? 100 : 0); }
        }

        /// <summary>Place of the task in the list.</summary>
        public int Sort { get; set; }

        /// <summary>Place of the resource in the page it came from.</summary>
        public int Index { get; set; }

        public DateTime CreateTime { get; set; }
        public DateTime CompletedTime { get; set; }

        /// <summary>Fetch with one connection only.</summary>
        public bool IsSingleThread { get; set; }

        public bool IsNeedTryDown { get; set; }
        public bool IsDeleted { get; set; }
        public bool IsUpdate { get; set; }

        /// <summary>Result of the last joining of the parts into the file.</summary>
        public bool CombineResult { get; set; }

        // What the resource is (apps: bundle identifier, version, store ids).
        public string Identifier { get; set; }
        public string Version { get; set; }
        public string ItemId { get; set; }
        public string Id { get; set; }
        public string AppleId { get; set; }
        public string Developer { get; set; }
        public string DeviceId { get; set; }

        /// <summary>
        /// A task for an album cover a music page offers: the image at the address, saved under the
        /// name (with the address's extension) in the album pictures folder; null for an address
        /// that is no web address.
        /// </summary>
        public static MultiThreadDownloadItemInfo CreateDownloadItemFromString(string url, string name, Welmero.Components.IApplication application)
        {
            Uri uri;
            if (string.IsNullOrEmpty(url) || !Uri.TryCreate(url, UriKind.Absolute, out uri) || (uri.Scheme != Uri.UriSchemeHttp && uri.Scheme != Uri.UriSchemeHttps))
                return null;
            string ext = Path.GetExtension(uri.AbsolutePath);
            if (string.IsNullOrEmpty(ext))
                ext = ".jpg";
            MultiThreadDownloadItemInfo info = new MultiThreadDownloadItemInfo();
            info.Url = url;
            info.SourceUrl = url;
            info.Name = Common.ReplaceWinIllegalName(string.IsNullOrEmpty(name) ? Path.GetFileNameWithoutExtension(uri.AbsolutePath) : name) + ext;
            info.Title = name;
            info.Class = ResourceClass.Image;
            info.Type = ResourceType.Image;
            info.Source = TaskSource.WebRes;
            info.SavePath = global::Welmero.CoreFoundation.Folder.AlbumThumbsFolder;
            return info;
        }

        public override string ToString()
        {
            return Title;
        }
    }
}
