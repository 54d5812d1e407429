using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;

namespace Welmero.CoreFoundation
{
    /// <summary>A node of the music (or software) lists: a category and the folders and songs it holds.</summary>
    public partial class CategoryInfo
    {
        public CategoryInfo()
        {
            Folders = new List<string>();
            Category = string.Empty;
        }

        public string Category { get; set; }

        /// <summary>The music folders of the category.</summary>
        public List<string> Folders { get; set; }

        /// <summary>Number of songs in the category.</summary>
        public int Count { get; set; }

        /// <summary>A folder the user added (not one of the known players' folders).</summary>
        public bool UserDefine { get; set; }

        /// <summary>One entry of a category list of the software pages, with its count.</summary>
        public partial class CategoryItem
        {
            private int mCount;

            public CategoryItem()
            {
            }

            public CategoryItem(string name, int count)
            {
                Name = name;
                mCount = count;
            }

            public string Name { get; set; }

            /// <summary>The entry shows search results rather than a category.</summary>
            public bool IsSearchItem { get; set; }

            public int GetCount()
            {
                return mCount;
            }

            public void SetCount(int count)
            {
                mCount = Math.Max(0, count);
            }
        }
    }

    public class MuiscCategoryArgs : EventArgs
    {
        public MuiscCategoryArgs(Dictionary<string, CategoryInfo> dicCategory)
        {
            DicCategory = dicCategory;
        }

        /// <summary>The categories by key; the key <see cref="MusicManage.AllMusicCategory"/> holds all songs.</summary>
        public Dictionary<string, CategoryInfo> DicCategory { get; private set; }
    }

    /// <summary>The library has no music folder yet: the user is asked for folders.</summary>
    public class MusicImportArgs : EventArgs
    {
    }

    /// <summary>A song whose wave outline should go to the fingerprint service.</summary>
    public class UploadWaveArgs : EventArgs
    {
        public UploadWaveArgs(MusicInfo info)
        {
            UploadInfo = info;
        }

        public MusicInfo UploadInfo { get; private set; }
    }

    /// <summary>What a scan of the music folders changed in the library.</summary>
    public class MusicCompareCompletedArgs : EventArgs
    {
        public MusicCompareCompletedArgs(List<string> added, List<string> removed)
        {
            AddedFiles = added;
            RemovedFiles = removed;
        }

        public List<string> AddedFiles { get; private set; }
        public List<string> RemovedFiles { get; private set; }
    }

    /// <summary>Progress of a scan: the song just taken into the library (null when none was).</summary>
    public partial class MusicAnalysisArgs : EventArgs
    {
        public MusicAnalysisArgs(int current, int total, MusicInfo currentInfo)
        {
            Current = current;
            Total = total;
            CurrentInfo = currentInfo;
        }

        public int Current { get; private set; }
        public int Total { get; private set; }
        public MusicInfo CurrentInfo { get; private set; }
    }

    /// <summary>Finding the songs of music folders.</summary>
    public partial class MusicSearch
    {
        /// <summary>Extensions of the files taken as songs.</summary>
        public static readonly string[] MusicExtensions = { ".mp3", ".m4a", ".aac", ".wma", ".wav", ".flac", ".ogg", ".ape" };

        public static bool IsMusicFile(string path)
        {
            return Array.IndexOf(MusicExtensions, (Path.GetExtension(path) ?? string.Empty).ToLowerInvariant()) >= 0;
        }

        public static FolderInfo CreateOtherFolderInfo(string folder)
        {
            return FolderInfo.CreateOtherFolderInfo(folder);
        }

        /// <summary>The song files in the folder and its sub folders.</summary>
        public static List<string> SearchMusicFiles(string folder)
        {
            List<string> files = new List<string>();
            if (string.IsNullOrEmpty(folder) || !Directory.Exists(folder))
                return files;
            Stack<string> dirs = new Stack<string>();
            dirs.Push(folder);
            while (dirs.Count > 0)
            {
                string dir = dirs.Pop();
                try
                {
                    foreach (string f in Directory.GetFiles(dir))
                    {
                        if (IsMusicFile(f))
                            files.Add(f);
                    }
                    foreach (string d in Directory.GetDirectories(dir))
                        dirs.Push(d);
                }
                catch (Exception ex)
                {
                    Common.Log("MusicSearch " + dir + ": " + ex.Message);
                }
            }
            files.Sort(StringComparer.OrdinalIgnoreCase);
            return files;
        }

        /// <summary>Fills the folder's song list with the library's files that lie in it.</summary>
        public static void InitFolderInfo(FolderInfo folder, Dictionary<string, PlaylistState> dicMusic)
        {
            if (folder == null)
                return;
            folder.SongList.Clear();
            if (dicMusic == null)
                return;
            foreach (KeyValuePair<string, PlaylistState> kv in dicMusic)
            {
                if (kv.Value != PlaylistState.Normal && IsInFolder(kv.Key, folder.MusicFolder))
                    folder.SongList.Add(kv.Key);
            }
        }

        public static bool IsInFolder(string file, string folder)
        {
            if (string.IsNullOrEmpty(file) || string.IsNullOrEmpty(folder))
                return false;
            string dir = folder.TrimEnd('\\', '/');
            return file.StartsWith(dir + "\\", StringComparison.OrdinalIgnoreCase) || file.StartsWith(dir + "/", StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// False when the folder is (or lies inside) one of the folders of the list that is watched
        /// as <paramref name="state"/> says, so it would be counted twice; true otherwise.
        /// </summary>
        public static bool EnsureOnlyOnePath(string category, string folder, List<FolderInfo> folders, MonitorState state)
        {
            if (folders == null)
                return true;
            foreach (FolderInfo f in folders)
            {
                if (f.MonitorState != state)
                    continue;
                if (string.Equals(f.MusicFolder.TrimEnd('\\', '/'), (folder ?? string.Empty).TrimEnd('\\', '/'), StringComparison.OrdinalIgnoreCase) || IsInFolder(folder, f.MusicFolder))
                    return false;
            }
            return true;
        }
    }

    /// <summary>
    /// The music library: its folders and the scans that take their songs into the database, in
    /// a background thread, with progress and the list of categories for the music tree.
    /// </summary>
    public partial class MusicManage : Welmero.Components.IMusicManager
    {
        /// <summary>Key of the category that holds all songs (the music tree looks for it in the keys).</summary>
        public const string AllMusicCategory = "String_217562";

        private readonly object mLock = new object();
        private readonly Queue<FolderInfo> mPending = new Queue<FolderInfo>();
        private Thread mWorker;
        private volatile bool mCancel;

        public event EventHandler<UploadWaveArgs> UploadWave;
        public event EventHandler<MusicImportArgs> MusicImport;
        public event EventHandler<MuiscCategoryArgs> InitMusicTreeNode;
        public event EventHandler<MusicCompareCompletedArgs> MusicCompareCompleted;
        public event EventHandler<MusicAnalysisArgs> MusicAnalysisProgress;
        public event EventHandler MusicAnalysisCompleted;
        public event EventHandler SubThreadDone;

        public MusicDB MusicDB
        {
            get { return MusicDB.Instance(); }
        }

        /// <summary>
        /// At the program's start: with no music folder yet (and the user not having asked to be
        /// left alone) the user is asked for folders; otherwise the tree gets its categories and
        /// the watched folders are scanned for new and removed songs.
        /// </summary>
        public void StartImportMusic()
        {
            List<FolderInfo> folders = MusicDB.GetAll_MonitoredFolder();
            RaiseCategories();
            if (folders.Count == 0)
            {
                if (MusicDB.Get_DBInfo(DBInfoKey.NotShowGuid).Length == 0)
                {
                    EventHandler<MusicImportArgs> handler = MusicImport;
                    if (handler != null)
                        handler(this, new MusicImportArgs());
                }
                return;
            }
            Analyse(folders.FindAll(f => f.MonitorState == MonitorState.Monitor));
        }

        /// <summary>Takes the folders the user chose into the library (watched) and scans them.</summary>
        public void FirstImportMusic(List<FolderInfo> folders)
        {
            if (folders == null)
                return;
            foreach (FolderInfo f in folders)
            {
                if (f.MonitorState == MonitorState.NoMonitor)
                    f.MonitorState = MonitorState.Monitor;
                MusicDB.Insert_MonitoredFolder(f);
            }
            Analyse(folders);
        }

        /// <summary>
        /// Adds a folder to the library: a watched one is scanned whole; of another only the
        /// songs of its song list are taken.
        /// </summary>
        public void AddMusicFolder(FolderInfo folder)
        {
            if (folder == null || string.IsNullOrEmpty(folder.MusicFolder))
                return;
            FolderInfo known = MusicDB.Get_MonitoredFolder(folder.MusicFolder);
            if (known == null || known.MonitorState != MonitorState.Monitor)
                MusicDB.Insert_MonitoredFolder(folder);
            Analyse(new List<FolderInfo> { folder });
        }

        /// <summary>Scans the watched folders again for new and removed songs.</summary>
        public void RefreshMusic()
        {
            List<FolderInfo> watched = MusicDB.GetAll_MonitoredFolder(MonitorState.Monitor);
            if (watched.Count == 0)
                RaiseCategories();
            else
                Analyse(watched);
        }

        /// <summary>The folder songs are downloaded to becomes a watched folder of the library.</summary>
        public void UpdateMusicDownloadFolder(string strFolder)
        {
            if (string.IsNullOrEmpty(strFolder) || !Directory.Exists(strFolder))
                return;
            FolderInfo folder = FolderInfo.CreateOtherFolderInfo(strFolder);
            folder.MonitorState = MonitorState.Monitor;
            AddMusicFolder(folder);
        }

        /// <summary>Takes one song file into the library.</summary>
        public void LoadMusicByPath(string strPath)
        {
            if (string.IsNullOrEmpty(strPath) || !File.Exists(strPath))
                return;
            string dir = Path.GetDirectoryName(strPath);
            FolderInfo folder = MusicDB.Get_MonitoredFolder(dir);
            if (folder == null)
            {
                folder = FolderInfo.CreateOtherFolderInfo(dir);
                folder.MonitorState = MonitorState.SearchResult;
            }
            if (folder.MonitorState == MonitorState.Monitor)
            {
                Analyse(new List<FolderInfo> { folder });
                return;
            }
            folder.SongList.Add(strPath);
            AddMusicFolder(folder);
        }

        /// <summary>The music folders of the library.</summary>
        public List<FolderInfo> GetDBMusicFolderInfoList()
        {
            return MusicDB.GetAll_MonitoredFolder();
        }

        /// <summary>Whether the folder is one of the library's folders.</summary>
        public bool CheckMusicFolderExist(string folder)
        {
            return MusicDB.Get_MonitoredFolder(folder) != null;
        }

        /// <summary>Drops the folders from the scans still waiting.</summary>
        public void DeleteAnalysisFolder(List<string> folders)
        {
            if (folders == null)
                return;
            lock (mLock)
            {
                List<FolderInfo> keep = new List<FolderInfo>(mPending);
                keep.RemoveAll(f => folders.Exists(x => string.Equals(x.TrimEnd('\\', '/'), f.MusicFolder.TrimEnd('\\', '/'), StringComparison.OrdinalIgnoreCase)));
                mPending.Clear();
                foreach (FolderInfo f in keep)
                    mPending.Enqueue(f);
            }
        }

        public bool SubThreadRunning()
        {
            Thread t = mWorker;
            return t != null && t.IsAlive;
        }

        /// <summary>Stops the scan; SubThreadDone tells when it has stopped.</summary>
        public void CancelAnalysis()
        {
            mCancel = true;
            lock (mLock)
                mPending.Clear();
        }

        private void Analyse(List<FolderInfo> folders)
        {
            lock (mLock)
            {
                foreach (FolderInfo f in folders)
                    mPending.Enqueue(f);
                if (mWorker != null && mWorker.IsAlive)
                    return;
                mCancel = false;
                mWorker = new Thread(Run);
                mWorker.IsBackground = true;
                mWorker.Name = "MusicManage";
                mWorker.Start();
            }
        }

        private void Run()
        {
            List<string> added = new List<string>();
            List<string> removed = new List<string>();
            try
            {
                while (!mCancel)
                {
                    FolderInfo folder;
                    lock (mLock)
                    {
                        if (mPending.Count == 0)
                            break;
                        folder = mPending.Dequeue();
                    }
                    ScanFolder(folder, added, removed);
                }
                if (!mCancel)
                {
                    RaiseCategories();
                    EventHandler<MusicCompareCompletedArgs> compared = MusicCompareCompleted;
                    if (compared != null)
                        compared(this, new MusicCompareCompletedArgs(added, removed));
                    EventHandler completed = MusicAnalysisCompleted;
                    if (completed != null)
                        completed(this, EventArgs.Empty);
                }
            }
            catch (Exception ex)
            {
                Common.LogException("MusicManage: " + ex);
            }
            finally
            {
                EventHandler done = SubThreadDone;
                if (done != null)
                    done(this, EventArgs.Empty);
            }
        }

        private void ScanFolder(FolderInfo folder, List<string> added, List<string> removed)
        {
            bool watched = folder.MonitorState == MonitorState.Monitor;
            List<string> files = folder.SongList.Count > 0 && !watched ? new List<string>(folder.SongList) : MusicSearch.SearchMusicFiles(folder.MusicFolder);
            Dictionary<string, PlaylistState> known = MusicDB.Get_MuiscInfo();

            if (watched)
            {
                // Songs of the folder that are gone from the disk leave the library.
                List<string> gone = new List<string>();
                foreach (string f in known.Keys)
                {
                    if (MusicSearch.IsInFolder(f, folder.MusicFolder) && !File.Exists(f))
                        gone.Add(f);
                }
                if (gone.Count > 0)
                {
                    MusicDB.Update_MusicInfo_MusicBaseInfo_DelFile(gone);
                    removed.AddRange(gone);
                }
            }

            List<string> back = new List<string>();
            for (int i = 0; i < files.Count && !mCancel; i++)
            {
                string file = files[i];
                PlaylistState state;
                MusicInfo info = null;
                if (!known.TryGetValue(file, out state))
                {
                    if (File.Exists(file))
                    {
                        info = new MusicInfo(file);
                        info.MusicFolder = folder.MusicFolder.TrimEnd('\\', '/');
                        info.MusicCategory = folder.Category;
                        info.IsMonitorFile = watched;
                        MusicDB.Insert_MusicInfo(info);
                        added.Add(file);
                        if (!string.IsNullOrEmpty(info.Mp3DNA) && !string.IsNullOrEmpty(info.Wave))
                        {
                            EventHandler<UploadWaveArgs> upload = UploadWave;
                            if (upload != null)
                                upload(this, new UploadWaveArgs(info));
                        }
                    }
                }
                else if (state == PlaylistState.Normal && !watched)
                {
                    // A song taken off the list comes back when it is added again.
                    back.Add(file);
                }
                EventHandler<MusicAnalysisArgs> progress = MusicAnalysisProgress;
                if (progress != null)
                {
                    MusicAnalysisArgs args = new MusicAnalysisArgs(i + 1, files.Count, info);
                    progress(this, args);
                    // A page that follows the scan may stop it from its progress handler.
                    if (args.Cancel)
                        CancelAnalysis();
                }
            }
            if (back.Count > 0)
                MusicDB.Update_MusicInfo_Exist_InPlayList(PlaylistState.InPlayList, back, FileState.Exist);
        }

        /// <summary>The categories of the library's folders, with their song counts, and the whole library.</summary>
        public Dictionary<string, CategoryInfo> GetCategories()
        {
            Dictionary<string, CategoryInfo> dict = new Dictionary<string, CategoryInfo>();
            Dictionary<string, PlaylistState> music = MusicDB.Get_MuiscInfo();
            CategoryInfo all = new CategoryInfo();
            all.Category = AllMusicCategory;
            foreach (KeyValuePair<string, PlaylistState> kv in music)
            {
                if (kv.Value != PlaylistState.Normal)
                    all.Count++;
            }
            foreach (FolderInfo folder in MusicDB.GetAll_MonitoredFolder())
            {
                string key = string.IsNullOrEmpty(folder.Category) ? folder.MusicFolder : folder.Category;
                CategoryInfo info;
                if (!dict.TryGetValue(key, out info))
                {
                    info = new CategoryInfo();
                    info.Category = key;
                    info.UserDefine = string.IsNullOrEmpty(folder.Category);
                    dict[key] = info;
                }
                info.Folders.Add(folder.MusicFolder);
                all.Folders.Add(folder.MusicFolder);
                MusicSearch.InitFolderInfo(folder, music);
                info.Count += folder.SongList.Count;
            }
            dict[AllMusicCategory] = all;
            return dict;
        }

        private void RaiseCategories()
        {
            EventHandler<MuiscCategoryArgs> handler = InitMusicTreeNode;
            if (handler != null)
                handler(this, new MuiscCategoryArgs(GetCategories()));
        }
    }
}
