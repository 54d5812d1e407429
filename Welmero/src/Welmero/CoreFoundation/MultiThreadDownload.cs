using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Net;
using System.Reflection;
using System.Threading;
using System.Xml;
using App.Downloads;
using Downloader;

namespace Welmero.CoreFoundation
{
    /// <summary>The download manager's face that the program's pages use.</summary>
    public interface IMultiThreadDownload
    {
        event TaskExistHandler TaskExist;
        event TaskChangedHandler TaskAdd;
        event TaskChangedHandler TaskStart;
        event TaskChangedHandler TaskDelete;
        event TaskChangedHandler TaskUpdate;
        event TaskChangedHandler TaskHasDownloadSucceed;
        event MultiThreadDownloadHandler DownloadItemCallBack;
        event MultiThreadDownloadCompletedHandler DownloadItemCompleted;

        MultiThreadDownloadItem NewTask(MultiThreadDownloadItemInfo info);

        /// <summary>Adds the task; the package is installed on the device when it has been fetched, unless <paramref name="noInstall"/>.</summary>
        MultiThreadDownloadItem NewTask(MultiThreadDownloadItemInfo info, string deviceId, bool noInstall);

        /// <summary>The program ends: running tasks stop and the list is saved.</summary>
        void AppExist();

        /// <summary>The number of tasks that are not finished.</summary>
        int GetCount();

        /// <summary>The number of tasks that run now.</summary>
        int GetDownloadingCount();
    }

    /// <summary>
    /// The download manager: a list of HTTP download tasks, kept on disk, of which a few run at a
    /// time, each fetching its file with one or more connections (ranges of the file), with
    /// progress, stop, resume and delete.
    /// </summary>
    public partial class MultiThreadDownload : IMultiThreadDownload
    {
        /// <summary>Tasks that run at once; the others wait.</summary>
        private const int MaxRunning = 3;

        /// <summary>Connections of one task when the server serves ranges and the file is large enough.</summary>
        private const int ThreadsPerTask = 3;

        private const long MinSizeForThreads = 1024 * 1024;

        private static MultiThreadDownload sInstance;
        private static readonly object InstanceLock = new object();

        private readonly object mLock = new object();
        private readonly List<MultiThreadDownloadItem> mItems = new List<MultiThreadDownloadItem>();
        private readonly string mListFile;
        private long mLastTaskId;
        private bool mExiting;

        /// <summary>Saves the list whenever a task ends a run.</summary>
        private readonly DownloadItemCallback mTaskEnded;

        public event TaskExistHandler TaskExist;
        public event TaskChangedHandler TaskAdd;
        public event TaskChangedHandler TaskStart;
        public event TaskChangedHandler TaskUpdate;
        public event TaskChangedHandler TaskChanged;
        public event TaskChangedHandler TaskDelete;
        public event TaskChangedHandler TaskCombine;
        public event TaskChangedHandler TaskHasDownloadSucceed;
        public event MultiThreadDownloadHandler DownloadItemCallBack;
        public event MultiThreadDownloadCompletedHandler DownloadItemCompleted;
        public event MultiThreadDownloadCompletedHandler DownloadCompleted;

        public MultiThreadDownload()
        {
            mListFile = Path.Combine(Folder.AppDataFolder, "Download_" + GetType().Name + ".xml");
            mTaskEnded = info => SaveList();
            LoadList();
            lock (InstanceLock)
            {
                if (sInstance == null)
                    sInstance = this;
            }
            StartNext();
        }

        /// <summary>The shared download manager (the first one made, or a new one).</summary>
        public static MultiThreadDownload Instance()
        {
            lock (InstanceLock)
            {
                if (sInstance == null)
                    new MultiThreadDownload();
                return sInstance;
            }
        }

        /// <summary>Another name of <see cref="Instance"/>.</summary>
        public static MultiThreadDownload GetMultiThreadDownload()
        {
            return Instance();
        }

        #region Tasks

        /// <summary>
        /// Adds a task and starts it (it waits while others run). When a task for the same address
        /// or file exists, the TaskExist handlers decide what happens to it (by default an
        /// unfinished one goes on, a finished one whose file is gone is fetched again) and that
        /// task is returned.
        /// </summary>
        public MultiThreadDownloadItem NewTask(MultiThreadDownloadItemInfo info)
        {
            if (info != null && string.IsNullOrEmpty(info.Url) && info.ListUrl.Count > 0)
                info.Url = info.ListUrl[0].Key;
            if (info == null || string.IsNullOrEmpty(info.Url))
                return null;
            MultiThreadDownloadItem existing = FindSame(info);
            if (existing != null)
            {
                DownloadAction action;
                if (existing.ItemInfo.Status != TaskState.Completed)
                    action = DownloadAction.Start;
                else
                    action = File.Exists(existing.ItemInfo.FilePath) ? DownloadAction.Cancel : DownloadAction.ReDown;
                TaskExistHandler handler = TaskExist;
                if (handler != null)
                    handler(existing, ref action);
                switch (action)
                {
                    case DownloadAction.Cancel:
                    case DownloadAction.Install:
                    case DownloadAction.NoPermission:
                    case DownloadAction.Pause:
                    case DownloadAction.Stop:
                        return existing;
                    case DownloadAction.ReDown:
                        Delete(existing, true);
                        break;
                    default:
                        Start(existing);
                        return existing;
                }
            }

            MultiThreadDownloadItem item = new MultiThreadDownloadItem(info);
            lock (mLock)
            {
                info.TaskID = ++mLastTaskId;
                info.Sort = mItems.Count;
                info.Status = TaskState.Waiting;
                info.ReceiveSize = 0;
                info.IsDeleted = false;
                mItems.Add(item);
            }
            SaveList();
            Raise(TaskAdd, item);
            StartNext();
            return item;
        }

        public MultiThreadDownloadItem NewTask(MultiThreadDownloadItemInfo info, string deviceId, bool noInstall)
        {
            return CheckDownloadClass.NewTask(info != null && info.IsUpdate, this, info, noInstall ? string.Empty : deviceId);
        }

        private MultiThreadDownloadItem FindSame(MultiThreadDownloadItemInfo info)
        {
            lock (mLock)
            {
                foreach (MultiThreadDownloadItem item in mItems)
                {
                    if (string.Equals(item.ItemInfo.Url, info.Url, StringComparison.OrdinalIgnoreCase)
                        || (!string.IsNullOrEmpty(info.Name) && string.Equals(item.ItemInfo.FilePath, info.FilePath, StringComparison.OrdinalIgnoreCase)))
                        return item;
                }
            }
            return null;
        }

        /// <summary>Starts (or resumes) the task; it waits while others run.</summary>
        public void Start(MultiThreadDownloadItem item)
        {
            if (item == null)
                return;
            lock (mLock)
            {
                if (!mItems.Contains(item) || item.ItemInfo.Status == TaskState.Downloading || item.ItemInfo.Status == TaskState.Waiting)
                    return;
                if (item.ItemInfo.Status == TaskState.Completed && File.Exists(item.ItemInfo.FilePath))
                    return;
                if (item.ItemInfo.Status == TaskState.Completed || item.ItemInfo.Status == TaskState.Failure)
                {
                    item.Tracker.SubThreadInfos.Clear();
                    item.ItemInfo.ReceiveSize = 0;
                }
                item.ItemInfo.Status = TaskState.Waiting;
            }
            RaiseUpdate(item);
            StartNext();
        }

        /// <summary>Stops the task; it keeps what it fetched and goes on from there when started again.</summary>
        public void Stop(MultiThreadDownloadItem item)
        {
            if (item == null)
                return;
            Thread worker;
            lock (mLock)
            {
                if (item.ItemInfo.Status == TaskState.Waiting)
                {
                    item.ItemInfo.Status = TaskState.Paused;
                    worker = null;
                }
                else if (item.ItemInfo.Status == TaskState.Downloading)
                {
                    item.StopRequested = true;
                    worker = item.Worker;
                }
                else
                {
                    return;
                }
            }
            if (worker == null)
            {
                SaveList();
                RaiseUpdate(item);
            }
        }

        /// <summary>Another name of <see cref="Stop"/>.</summary>
        public void Pause(MultiThreadDownloadItem item)
        {
            Stop(item);
        }

        /// <summary>Another name of <see cref="Stop"/>.</summary>
        public void StopDownload(MultiThreadDownloadItem item)
        {
            Stop(item);
        }

        /// <summary>Removes the task from the list, with the part it fetched; the finished file stays.</summary>
        public void Delete(MultiThreadDownloadItem item)
        {
            Delete(item, false);
        }

        /// <summary>Removes the task from the list, with the part it fetched, and with the finished file when <paramref name="isDeleteFile"/>.</summary>
        public void Delete(MultiThreadDownloadItem item, bool isDeleteFile)
        {
            if (item == null)
                return;
            Thread worker;
            lock (mLock)
            {
                if (!mItems.Remove(item))
                    return;
                item.StopRequested = true;
                item.ItemInfo.IsDeleted = true;
                worker = item.Worker;
            }
            if (worker != null && worker != Thread.CurrentThread)
                worker.Join(5000);
            TryDelete(item.ItemInfo.TempPath);
            if (isDeleteFile)
                TryDelete(item.ItemInfo.FilePath);
            SaveList();
            Raise(TaskDelete, item);
            StartNext();
        }

        private static void TryDelete(string path)
        {
            try
            {
                if (!string.IsNullOrEmpty(path) && File.Exists(path))
                    File.Delete(path);
            }
            catch (Exception ex)
            {
                Common.LogException("Download delete " + path + ": " + ex.Message);
            }
        }

        /// <summary>
        /// Sets the resolved addresses of a net-disk task (the first one is fetched unless the
        /// task's address was set already) and starts it.
        /// </summary>
        public void Update115DownloadUrls(MultiThreadDownloadItem item, List<KeyValuePair<string, string>> downloadUrls)
        {
            if (item == null)
                return;
            item.DownloadUrls = downloadUrls;
            if (string.IsNullOrEmpty(item.ItemInfo.Url) && downloadUrls != null && downloadUrls.Count > 0)
                item.ItemInfo.Url = downloadUrls[0].Key;
            item.Tracker.SubThreadInfos.Clear();
            item.ItemInfo.ReceiveSize = 0;
            SaveList();
            Start(item);
        }

        /// <summary>Stores the order of the tasks (each record's Sort) and orders the list by it.</summary>
        public void SaveSort(List<MultiThreadDownloadItemInfo> infos)
        {
            lock (mLock)
            {
                if (infos != null)
                {
                    foreach (MultiThreadDownloadItemInfo info in infos)
                    {
                        MultiThreadDownloadItem item = mItems.Find(x => x.ItemInfo.TaskID == info.TaskID);
                        if (item != null)
                            item.ItemInfo.Sort = info.Sort;
                    }
                }
                mItems.Sort((a, b) => a.ItemInfo.Sort.CompareTo(b.ItemInfo.Sort));
            }
            SaveList();
        }

        /// <summary>The program ends: running tasks stop (they go on at the next start) and the list is saved.</summary>
        public void AppExist()
        {
            List<Thread> workers = new List<Thread>();
            lock (mLock)
            {
                mExiting = true;
                foreach (MultiThreadDownloadItem item in mItems)
                {
                    if (item.Worker != null)
                    {
                        item.StopRequested = true;
                        workers.Add(item.Worker);
                    }
                }
            }
            foreach (Thread t in workers)
                t.Join(3000);
            SaveList();
        }

        #endregion

        #region Queries

        /// <summary>
        /// The tasks of the class, type and state (All: any); those whose source is
        /// <paramref name="exceptSource"/> are left out, and with an identifier only the tasks of
        /// that identifier are given. In list order.
        /// </summary>
        public List<MultiThreadDownloadItem> GetItems(ResourceClass cls = ResourceClass.All, ResourceType type = ResourceType.All, TaskState state = TaskState.All, TaskSource exceptSource = TaskSource.All, string identifier = "")
        {
            return GetItems(cls, type, state == TaskState.All ? null : new List<TaskState> { state }, identifier, exceptSource);
        }

        /// <summary>The tasks whose state is one of <paramref name="states"/> (null: any); see the other overload.</summary>
        public List<MultiThreadDownloadItem> GetItems(ResourceClass cls = ResourceClass.All, ResourceType type = ResourceType.All, List<TaskState> states = null, string identifier = "", TaskSource exceptSource = TaskSource.All)
        {
            List<MultiThreadDownloadItem> result = new List<MultiThreadDownloadItem>();
            lock (mLock)
            {
                foreach (MultiThreadDownloadItem item in mItems)
                {
                    MultiThreadDownloadItemInfo i = item.ItemInfo;
                    if (cls != ResourceClass.All && i.Class != cls)
                        continue;
                    if (type != ResourceType.All && i.Type != type)
                        continue;
                    if (states != null && states.Count > 0 && !states.Contains(TaskState.All) && !states.Contains(i.Status))
                        continue;
                    if (exceptSource != TaskSource.All && i.Source == exceptSource)
                        continue;
                    if (!string.IsNullOrEmpty(identifier) && !string.Equals(i.Identifier, identifier, StringComparison.OrdinalIgnoreCase))
                        continue;
                    result.Add(item);
                }
            }
            return result;
        }

        /// <summary>The tasks downloading now or waiting to.</summary>
        public List<MultiThreadDownloadItem> DownloadingList
        {
            get { return GetItems(ResourceClass.All, ResourceType.All, new List<TaskState> { TaskState.Downloading, TaskState.Waiting }, string.Empty); }
        }

        public int GetCount()
        {
            lock (mLock)
                return mItems.FindAll(i => i.ItemInfo.Status != TaskState.Completed).Count;
        }

        public int GetDownloadingCount()
        {
            return DownloadingList.Count;
        }

        /// <summary>Whether the task downloads or waits to; <paramref name="isWaiting"/> tells which.</summary>
        public bool IsWaitingOrDownloading(MultiThreadDownloadItem item, ref bool isWaiting)
        {
            isWaiting = false;
            if (item == null)
                return false;
            TaskState s = item.ItemInfo.Status;
            isWaiting = s == TaskState.Waiting;
            return s == TaskState.Waiting || s == TaskState.Downloading;
        }

        /// <summary>Whether a task for the address downloads or waits to.</summary>
        public bool IsWaiting(string url)
        {
            foreach (MultiThreadDownloadItem item in DownloadingList)
            {
                if (string.Equals(item.ItemInfo.Url, url, StringComparison.OrdinalIgnoreCase))
                    return true;
            }
            return false;
        }

        #endregion

        #region Running

        private void StartNext()
        {
            List<MultiThreadDownloadItem> toStart = new List<MultiThreadDownloadItem>();
            lock (mLock)
            {
                if (mExiting)
                    return;
                int running = mItems.FindAll(x => x.Worker != null).Count;
                foreach (MultiThreadDownloadItem item in mItems)
                {
                    if (running >= MaxRunning)
                        break;
                    if (item.ItemInfo.Status != TaskState.Waiting || item.Worker != null)
                        continue;
                    item.ItemInfo.Status = TaskState.Downloading;
                    item.StopRequested = false;
                    MultiThreadDownloadItem current = item;
                    item.Worker = new Thread(() => Run(current));
                    item.Worker.IsBackground = true;
                    item.Worker.Name = "Download " + item.ItemInfo.TaskID;
                    toStart.Add(item);
                    running++;
                }
            }
            foreach (MultiThreadDownloadItem item in toStart)
                item.Worker.Start();
        }

        private HttpWebRequest CreateRequest(MultiThreadDownloadItem item, long from, long to)
        {
            HttpWebRequest request = Http.CreateRequest(item.ItemInfo.Url, 30000);
            if (!string.IsNullOrEmpty(item.ItemInfo.ReferenceUrl))
                request.Referer = item.ItemInfo.ReferenceUrl;
            if (!string.IsNullOrEmpty(item.ItemInfo.Cookie))
                request.Headers[HttpRequestHeader.Cookie] = item.ItemInfo.Cookie;
            if (from > 0 || to >= 0)
            {
                if (to >= 0)
                    request.AddRange(from, to);
                else
                    request.AddRange(from);
            }
            return request;
        }

        /// <summary>Asks the size of the file and whether the server serves parts of it.</summary>
        private void Probe(MultiThreadDownloadItem item, out long size, out bool ranges)
        {
            HttpWebRequest request = CreateRequest(item, 0, 0);
            using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
            {
                ranges = response.StatusCode == HttpStatusCode.PartialContent;
                size = response.ContentLength;
                string contentRange = response.Headers["Content-Range"];
                if (ranges && !string.IsNullOrEmpty(contentRange))
                {
                    int slash = contentRange.LastIndexOf('/');
                    long total;
                    size = slash >= 0 && long.TryParse(contentRange.Substring(slash + 1), NumberStyles.Integer, CultureInfo.InvariantCulture, out total) ? total : -1;
                }
                if (string.IsNullOrEmpty(item.ItemInfo.Name))
                {
                    string name = Path.GetFileName(response.ResponseUri.AbsolutePath);
                    item.ItemInfo.Name = string.IsNullOrEmpty(name) ? Common.GenerateGuid() : Uri.UnescapeDataString(name);
                }
            }
        }

        private void Run(MultiThreadDownloadItem item)
        {
            MultiThreadDownloadItemInfo info = item.ItemInfo;
            bool cancelled = false;
            bool succeeded = false;
            Raise(TaskStart, item);
            RaiseUpdate(item);
            try
            {
                long size;
                bool ranges;
                Probe(item, out size, out ranges);
                string folder = Path.GetDirectoryName(info.FilePath);
                Folder.CheckFolder(folder);

                List<MultiThreadDownloadSubThreadInfo> parts = item.Tracker.SubThreadInfos;
                bool resume = ranges && size > 0 && info.ResourceSize == size && parts.Count > 0 && File.Exists(info.TempPath);
                if (!resume)
                {
                    parts.Clear();
                    info.ResourceSize = Math.Max(0, size);
                    int count = ranges && size >= MinSizeForThreads && !info.IsSingleThread ? ThreadsPerTask : 1;
                    long chunk = size > 0 ? size / count : 0;
                    for (int i = 0; i < count; i++)
                    {
                        MultiThreadDownloadSubThreadInfo part = new MultiThreadDownloadSubThreadInfo();
                        part.Index = i;
                        part.StartPosition = i * chunk;
                        part.EndPosition = size <= 0 ? -1 : (i == count - 1 ? size - 1 : (i + 1) * chunk - 1);
                        parts.Add(part);
                    }
                    using (FileStream fs = new FileStream(info.TempPath, FileMode.Create, FileAccess.Write, FileShare.ReadWrite))
                    {
                        if (size > 0)
                            fs.SetLength(size);
                    }
                }
                item.Tracker.ThreadCount = parts.Count;

                DownloadCoordinator run = new DownloadCoordinator();
                run.ThreadCount = parts.Count;
                run.SubThreads = parts;
                item.Running = run;

                Exception failure = null;
                List<Thread> threads = new List<Thread>();
                foreach (MultiThreadDownloadSubThreadInfo part in parts)
                {
                    if (part.IsCompleted)
                        continue;
                    MultiThreadDownloadSubThreadInfo p = part;
                    Thread t = new Thread(() =>
                    {
                        try
                        {
                            FetchPart(item, p, ranges);
                        }
                        catch (Exception ex)
                        {
                            failure = ex;
                            item.StopRequested = true;
                        }
                    });
                    t.IsBackground = true;
                    threads.Add(t);
                    t.Start();
                }

                Stopwatch sw = Stopwatch.StartNew();
                long lastBytes = SumReceived(parts);
                long lastTicks = 0;
                while (threads.Exists(t => t.IsAlive))
                {
                    Thread.Sleep(200);
                    info.ReceiveSize = SumReceived(parts);
                    long elapsed = sw.ElapsedMilliseconds - lastTicks;
                    if (elapsed >= 500)
                    {
                        long speed = (info.ReceiveSize - lastBytes) * 1000 / Math.Max(1, elapsed);
                        lastBytes = info.ReceiveSize;
                        lastTicks = sw.ElapsedMilliseconds;
                        RaiseProgress(item, speed);
                    }
                }
                info.ReceiveSize = SumReceived(parts);
                long totalSpeed = info.ReceiveSize * 1000 / Math.Max(1, sw.ElapsedMilliseconds);
                RaiseProgress(item, totalSpeed);

                if (failure != null && !(failure is OperationCanceledException))
                    throw failure;
                cancelled = item.StopRequested;
                if (!cancelled)
                {
                    if (info.ResourceSize <= 0)
                        info.ResourceSize = info.ReceiveSize;
                    if (info.ReceiveSize < info.ResourceSize)
                        throw new IOException("The download ended early: " + info.ReceiveSize + " of " + info.ResourceSize + " bytes.");
                    if (File.Exists(info.FilePath))
                        File.Delete(info.FilePath);
                    File.Move(info.TempPath, info.FilePath);
                    info.CombineResult = true;
                    if (parts.Count > 1)
                        Raise(TaskCombine, item);
                    parts.Clear();
                    info.CompletedTime = DateTime.Now;
                    succeeded = true;
                }
            }
            catch (Exception ex)
            {
                cancelled = item.StopRequested && !(ex is WebException) && !(ex is IOException);
                Common.LogException("Download " + info.Url + ": " + ex.Message);
                info.ErrorMsg = ex.Message;
            }

            lock (mLock)
            {
                item.Worker = null;
                item.Running = null;
                if (succeeded)
                    info.Status = TaskState.Completed;
                else if (item.StopRequested)
                    info.Status = mExiting ? TaskState.Waiting : TaskState.Paused;
                else
                    info.Status = TaskState.Failure;
                cancelled = !succeeded && item.StopRequested;
            }
            if (!info.IsDeleted)
            {
                mTaskEnded(info);
                MultiThreadDownloadCompletedEventArgs e = new MultiThreadDownloadCompletedEventArgs(item, cancelled);
                MultiThreadDownloadCompletedHandler completed = DownloadItemCompleted;
                if (completed != null)
                    completed(item, e);
                if (succeeded)
                {
                    Raise(TaskHasDownloadSucceed, item);
                    MultiThreadDownloadCompletedHandler done = DownloadCompleted;
                    if (done != null)
                        done(item, e);
                }
                RaiseUpdate(item);
            }
            StartNext();
        }

        private static long SumReceived(List<MultiThreadDownloadSubThreadInfo> parts)
        {
            long sum = 0;
            foreach (MultiThreadDownloadSubThreadInfo p in parts.ToArray())
                sum += p.ReceiveSize;
            return sum;
        }

        /// <summary>Fetches one part of the file into its place in the temp file.</summary>
        private void FetchPart(MultiThreadDownloadItem item, MultiThreadDownloadSubThreadInfo part, bool ranges)
        {
            long from = part.StartPosition + part.ReceiveSize;
            if (!ranges)
            {
                from = 0;
                part.ReceiveSize = 0;
            }
            HttpWebRequest request = CreateRequest(item, ranges ? from : 0, ranges ? part.EndPosition : -1);
            using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
            using (Stream stream = response.GetResponseStream())
            using (FileStream fs = new FileStream(item.ItemInfo.TempPath, FileMode.OpenOrCreate, FileAccess.Write, FileShare.ReadWrite))
            {
                if (ranges && response.StatusCode != HttpStatusCode.PartialContent)
                    throw new IOException("The server sent the whole file instead of the part asked for.");
                fs.Seek(from, SeekOrigin.Begin);
                byte[] buffer = new byte[64 * 1024];
                while (true)
                {
                    if (item.StopRequested)
                        throw new OperationCanceledException();
                    int want = buffer.Length;
                    if (part.EndPosition >= 0)
                        want = (int)Math.Min(want, part.EndPosition - (part.StartPosition + part.ReceiveSize) + 1);
                    if (want <= 0)
                        break;
                    int n = stream.Read(buffer, 0, want);
                    if (n <= 0)
                        break;
                    fs.Write(buffer, 0, n);
                    part.ReceiveSize += n;
                }
            }
        }

        #endregion

        #region Events

        private void Raise(TaskChangedHandler handler, MultiThreadDownloadItem item)
        {
            if (handler == null)
                return;
            try
            {
                handler(item);
            }
            catch (Exception ex)
            {
                Common.LogException("Download event: " + ex);
            }
        }

        private void RaiseUpdate(MultiThreadDownloadItem item)
        {
            Raise(TaskUpdate, item);
            Raise(TaskChanged, item);
        }

        private void RaiseProgress(MultiThreadDownloadItem item, long speed)
        {
            MultiThreadDownloadHandler handler = DownloadItemCallBack;
            if (handler == null)
                return;
            try
            {
                handler(item, new MultiThreadDownloadEventArgs(item, speed));
            }
            catch (Exception ex)
            {
                Common.LogException("Download progress event: " + ex);
            }
        }

        #endregion

        #region The list on disk

        private static readonly PropertyInfo[] StoredProperties = Array.FindAll(typeof(MultiThreadDownloadItemInfo).GetProperties(),
            p => p.CanRead && p.CanWrite && p.DeclaringType == typeof(MultiThreadDownloadItemInfo) && p.GetSetMethod() != null
                 && !IsAlias(p.Name));

        /// <summary>Properties that only give another name to a stored one.</summary>
        private static bool IsAlias(string name)
        {
            switch (name)
            {
                case "SaveFolder":
                case "Folder":
                case "ResourceClass":
                case "TaskState":
                case "ItemState":
                case "TaskSource":
                case "Size":
                    return true;
                default:
                    return false;
            }
        }

        private void SaveList()
        {
            List<MultiThreadDownloadItem> items;
            lock (mLock)
                items = new List<MultiThreadDownloadItem>(mItems);
            try
            {
                Folder.CheckFolder(Path.GetDirectoryName(mListFile));
                XmlWriterSettings settings = new XmlWriterSettings();
                settings.Indent = true;
                string temp = mListFile + ".new";
                using (XmlWriter w = XmlWriter.Create(temp, settings))
                {
                    w.WriteStartElement("Tasks");
                    foreach (MultiThreadDownloadItem item in items)
                    {
                        w.WriteStartElement("Task");
                        foreach (PropertyInfo p in StoredProperties)
                        {
                            object value = p.GetValue(item.ItemInfo, null);
                            if (value == null)
                                continue;
                            w.WriteElementString(p.Name, Convert.ToString(value is DateTime ? ((DateTime)value).ToString("o") : value, CultureInfo.InvariantCulture));
                        }
                        foreach (MultiThreadDownloadSubThreadInfo part in item.Tracker.SubThreadInfos.ToArray())
                        {
                            w.WriteStartElement("Part");
                            w.WriteAttributeString("Index", part.Index.ToString(CultureInfo.InvariantCulture));
                            w.WriteAttributeString("Start", part.StartPosition.ToString(CultureInfo.InvariantCulture));
                            w.WriteAttributeString("End", part.EndPosition.ToString(CultureInfo.InvariantCulture));
                            w.WriteAttributeString("Received", part.ReceiveSize.ToString(CultureInfo.InvariantCulture));
                            w.WriteEndElement();
                        }
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                }
                lock (mLock)
                {
                    if (File.Exists(mListFile))
                        File.Delete(mListFile);
                    File.Move(temp, mListFile);
                }
            }
            catch (Exception ex)
            {
                Common.LogException("Download list save: " + ex.Message);
            }
        }

        private void LoadList()
        {
            if (!File.Exists(mListFile))
                return;
            try
            {
                XmlDocument doc = new XmlDocument();
                doc.Load(mListFile);
                foreach (XmlElement task in doc.DocumentElement.SelectNodes("Task"))
                {
                    MultiThreadDownloadItemInfo info = new MultiThreadDownloadItemInfo();
                    MultiThreadDownloadItem item = new MultiThreadDownloadItem(info);
                    foreach (PropertyInfo p in StoredProperties)
                    {
                        XmlElement el = task[p.Name];
                        if (el == null)
                            continue;
                        p.SetValue(info, ParseValue(p.PropertyType, el.InnerText), null);
                    }
                    foreach (XmlElement partEl in task.SelectNodes("Part"))
                    {
                        MultiThreadDownloadSubThreadInfo part = new MultiThreadDownloadSubThreadInfo();
                        part.Index = int.Parse(partEl.GetAttribute("Index"), CultureInfo.InvariantCulture);
                        part.StartPosition = long.Parse(partEl.GetAttribute("Start"), CultureInfo.InvariantCulture);
                        part.EndPosition = long.Parse(partEl.GetAttribute("End"), CultureInfo.InvariantCulture);
                        part.ReceiveSize = long.Parse(partEl.GetAttribute("Received"), CultureInfo.InvariantCulture);
                        item.Tracker.SubThreadInfos.Add(part);
                    }
                    item.Tracker.ThreadCount = item.Tracker.SubThreadInfos.Count;
                    // A task that was running when the program ended goes on.
                    if (info.Status == TaskState.Downloading)
                        info.Status = TaskState.Waiting;
                    mLastTaskId = Math.Max(mLastTaskId, info.TaskID);
                    mItems.Add(item);
                }
                mItems.Sort((a, b) => a.ItemInfo.Sort.CompareTo(b.ItemInfo.Sort));
            }
            catch (Exception ex)
            {
                Common.LogException("Download list load: " + ex.Message);
            }
        }

        private static object ParseValue(Type type, string text)
        {
            if (type == typeof(string))
                return text;
            if (type.IsEnum)
                return Enum.Parse(type, text);
            if (type == typeof(DateTime))
                return DateTime.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
            return Convert.ChangeType(text, type, CultureInfo.InvariantCulture);
        }

        #endregion
    }
}
