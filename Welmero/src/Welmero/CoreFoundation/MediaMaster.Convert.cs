using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;

namespace Welmero.CoreFoundation
{
    /// <summary>Where a video conversion of the converter's list stands (kept with it in the library database).</summary>
    public enum MediaConvertStatus
    {
        Waiting = 0,
        Converting = 1,
        Completed = 2,
        /// <summary>Another name of Completed.</summary>
        Convertered = Completed,
        Failed = 3,
    }

    /// <summary>A video of the converter's list as the library database keeps it.</summary>
    public class MediaConvertInfo
    {
        public string Name { get; set; }
        /// <summary>Length in seconds.</summary>
        public double Duration { get; set; }
        public string InputPath { get; set; }
        public string OutputPath { get; set; }
        public long FileSize { get; set; }
        public string Format { get; set; }
        public MediaConvertStatus Status { get; set; }
    }

    public partial class VideoInfo
    {
        /// <summary>The video's title (its file name without the extension).</summary>
        public string Title { get; set; }
    }

    /// <summary>
    /// One video to make fit for the phone: the file, the MPEG-4 file it becomes (in the temporary
    /// folder) and what the video is. MediaMaster runs it; or CreateVideo runs it at once.
    /// </summary>
    public partial class MediaMasterTask
    {
        public event EventHandler<ConvertProgressArgs> ConvertBegin;
        public event EventHandler<ConvertProgressArgs> ConvertEnd;
        public event EventHandler<ConvertProgressArgs> ConvertProgress;

        private VideoMaster mMaster;

        public MediaMasterTask() : this(string.Empty)
        {
        }

        /// <summary>A conversion for the device of that id (empty: for none).</summary>
        public MediaMasterTask(string deviceId)
        {
            DeviceId = deviceId ?? string.Empty;
            Info = new VideoInfo();
        }

        public string DeviceId { get; private set; }
        public string InputFile { get; set; }
        public string OutputFile { get; set; }
        public VideoInfo Info { get; private set; }

        private bool mCancel;

        /// <summary>Set to stop the conversion (a running one is stopped at once).</summary>
        public bool Cancel
        {
            get { return mCancel; }
            set
            {
                mCancel = value;
                VideoMaster master = mMaster;
                if (master != null) master.Cancel = value;
            }
        }

        /// <summary>Reads what the input video is (length, picture size) into Info.</summary>
        public void GetInfo()
        {
            VideoMaster master = new VideoMaster();
            master.Actived(InputFile);
            Info = master.Info;
            Info.Title = Path.GetFileNameWithoutExtension(InputFile ?? string.Empty);
        }

        /// <summary>
        /// Converts InputFile into OutputFile, raising ConvertBegin, ConvertProgress and ConvertEnd
        /// (ConvertEnd also when it fails or is stopped); true when the file was made.
        /// </summary>
        public bool CreateVideo(bool withCover)
        {
            mCancel = false;
            VideoMaster master = new VideoMaster();
            master.Actived(InputFile);
            master.OutputFile = OutputFile;
            if (withCover) master.OutputImage = Path.ChangeExtension(OutputFile, ".jpg");
            Info = master.Info;
            Info.Title = Path.GetFileNameWithoutExtension(InputFile ?? string.Empty);
            master.ConvertProgress += (s, e) => Raise(ConvertProgress, e);
            mMaster = master;
            Raise(ConvertBegin, new ConvertProgressArgs(ConvertMediaType.VIDEO, InputFile, OutputFile, 0, Info.Duration));
            bool ok = false;
            try
            {
                ok = !mCancel && master.ConvertThread();
            }
            finally
            {
                mMaster = null;
                Raise(ConvertEnd, new ConvertProgressArgs(ConvertMediaType.VIDEO, InputFile, OutputFile, ok ? 100 : 0, 0));
            }
            return ok;
        }

        private void Raise(EventHandler<ConvertProgressArgs> handler, ConvertProgressArgs e)
        {
            if (handler != null) handler(this, e);
        }
    }

    /// <summary>
    /// The video converter of the program: its list of conversions, run one after the other on a
    /// worker thread, with their begin, progress and end told to whoever listens (the converter
    /// window).
    /// </summary>
    public class MediaMaster
    {
        private static readonly object sLock = new object();
        private static MediaMaster sInstance;

        public event EventHandler<ConvertProgressArgs> ConvertBegin;
        public event EventHandler<ConvertProgressArgs> ConvertEnd;
        public event EventHandler<ConvertProgressArgs> ConvertProgress;

        private readonly List<MediaMasterTask> mTasks = new List<MediaMasterTask>();
        private readonly Queue<MediaMasterTask> mQueue = new Queue<MediaMasterTask>();
        private MediaMasterTask mRunning;
        private Thread mWorker;

        /// <summary>The program's one converter.</summary>
        public static MediaMaster MediaIns
        {
            get
            {
                lock (sLock)
                {
                    if (sInstance == null) sInstance = new MediaMaster();
                    return sInstance;
                }
            }
        }

        /// <summary>A conversion of the video into an MPEG-4 file of the same name in the temporary folder (statusText: what its row shows while it waits).</summary>
        public MediaMasterTask NewTask(string inputFile, string statusText)
        {
            if (string.IsNullOrEmpty(inputFile)) return null;
            MediaMasterTask task = new MediaMasterTask();
            task.InputFile = inputFile;
            task.OutputFile = Path.Combine(Folder.TempFolder, Path.GetFileNameWithoutExtension(inputFile) + ".mp4");
            task.ConvertBegin += OnBegin;
            task.ConvertProgress += OnProgress;
            task.ConvertEnd += OnEnd;
            lock (mTasks) mTasks.Add(task);
            return task;
        }

        /// <summary>A conversion of the video with the named settings (the converter has one kind: MPEG-4 for the phone).</summary>
        public MediaMasterTask CreateTask(string inputFile, string profile)
        {
            return NewTask(inputFile, profile);
        }

        /// <summary>Puts the conversion in line; the worker runs it after those before it.</summary>
        public void Start(MediaMasterTask task)
        {
            if (task == null) return;
            lock (mTasks)
            {
                task.Cancel = false;
                if (task == mRunning || mQueue.Contains(task)) return;
                mQueue.Enqueue(task);
                if (mWorker == null)
                {
                    mWorker = new Thread(Work);
                    mWorker.IsBackground = true;
                    mWorker.Start();
                }
            }
        }

        /// <summary>Stops the conversion (takes it out of the line, or ends it while it runs).</summary>
        public void Stop(MediaMasterTask task)
        {
            if (task == null) return;
            lock (mTasks)
            {
                if (mQueue.Contains(task))
                {
                    List<MediaMasterTask> rest = new List<MediaMasterTask>(mQueue);
                    rest.Remove(task);
                    mQueue.Clear();
                    foreach (MediaMasterTask t in rest) mQueue.Enqueue(t);
                }
                task.Cancel = true;
            }
        }

        /// <summary>Stops the conversion and forgets it.</summary>
        public void Delete(MediaMasterTask task)
        {
            Stop(task);
            lock (mTasks) mTasks.Remove(task);
        }

        private void Work()
        {
            while (true)
            {
                MediaMasterTask task;
                lock (mTasks)
                {
                    if (mQueue.Count == 0)
                    {
                        mWorker = null;
                        mRunning = null;
                        return;
                    }
                    task = mQueue.Dequeue();
                    mRunning = task;
                }
                try
                {
                    task.CreateVideo(false);
                }
                catch (Exception ex)
                {
                    Common.Log("MediaMaster: " + ex.Message);
                }
            }
        }

        private void OnBegin(object sender, ConvertProgressArgs e)
        {
            EventHandler<ConvertProgressArgs> h = ConvertBegin;
            if (h != null) h(sender, e);
        }

        private void OnProgress(object sender, ConvertProgressArgs e)
        {
            EventHandler<ConvertProgressArgs> h = ConvertProgress;
            if (h != null) h(sender, e);
        }

        private void OnEnd(object sender, ConvertProgressArgs e)
        {
            EventHandler<ConvertProgressArgs> h = ConvertEnd;
            if (h != null) h(sender, e);
        }
    }

    /// <summary>Makes the program's shared workers.</summary>
    public static class Factory
    {
        /// <summary>The program's video converter.</summary>
        public static MediaMaster CreateMediaMaster()
        {
            return MediaMaster.MediaIns;
        }
    }
}
