using System;

namespace Welmero.CoreFoundation
{
    /// <summary>One part of a file that one connection of a download fetches.</summary>
    public class MultiThreadDownloadSubThreadInfo
    {
        public int Index { get; set; }

        /// <summary>First byte of the part.</summary>
        public long StartPosition { get; set; }

        /// <summary>Last byte of the part (-1: to the end of a file of unknown size).</summary>
        public long EndPosition { get; set; }

        /// <summary>Bytes of the part written so far.</summary>
        public long ReceiveSize { get; set; }

        public bool IsCompleted
        {
            get { return EndPosition >= 0 && StartPosition + ReceiveSize > EndPosition; }
        }
    }

    /// <summary>Progress of a download task.</summary>
    public class MultiThreadDownloadEventArgs : EventArgs
    {
        public MultiThreadDownloadEventArgs(MultiThreadDownloadItem item, long speed)
        {
            Item = item;
            ResourceSize = item.ItemInfo.ResourceSize;
            ReceiveSize = item.ItemInfo.ReceiveSize;
            Progress = item.ItemInfo.Progress;
            Speed = speed;
            LeftTime = speed > 0 && ResourceSize > 0 ? Math.Max(0, (ResourceSize - ReceiveSize) / speed) : -1;
        }

        public MultiThreadDownloadItem Item { get; private set; }

        public MultiThreadDownloadItemInfo ItemInfo
        {
            get { return Item.ItemInfo; }
        }

        public long ResourceSize { get; private set; }

        /// <summary>Another name of <see cref="ResourceSize"/>.</summary>
        public long SumSize
        {
            get { return ResourceSize; }
        }

        public long ReceiveSize { get; private set; }

        /// <summary>Per cent done (0 - 100).</summary>
        public int Progress { get; private set; }

        /// <summary>Another name of <see cref="Progress"/>.</summary>
        public int TransfereProgress
        {
            get { return Progress; }
        }

        /// <summary>Bytes a second over the last moments.</summary>
        public long Speed { get; private set; }

        /// <summary>Seconds still to go (-1 while unknown).</summary>
        public long LeftTime { get; private set; }

        /// <summary>Another name of <see cref="LeftTime"/>.</summary>
        public long RemindTime
        {
            get { return LeftTime; }
        }
    }

    /// <summary>
    /// The end of a run of a download task: <see cref="Cancel"/> when it was stopped; otherwise it
    /// succeeded when all bytes arrived (<see cref="ReceiveSize"/> reached <see cref="ResourceSize"/>).
    /// </summary>
    public class MultiThreadDownloadCompletedEventArgs : MultiThreadDownloadEventArgs
    {
        public MultiThreadDownloadCompletedEventArgs(MultiThreadDownloadItem item, bool cancel) : base(item, 0)
        {
            Item = item;
            Cancel = cancel;
            ResourceSize = item.ItemInfo.ResourceSize;
            ReceiveSize = item.ItemInfo.ReceiveSize;
            State = item.ItemInfo.Status;
            Progress = item.ItemInfo.Progress;
        }

        public new MultiThreadDownloadItem Item { get; private set; }

        public new MultiThreadDownloadItemInfo ItemInfo
        {
            get { return Item.ItemInfo; }
        }

        /// <summary>The file that was written.</summary>
        public string FilePath
        {
            get { return Item.ItemInfo.FilePath; }
        }

        /// <summary>Whether the run was stopped (settable, as quameVik.frmFile.DownloadEvents sets it).</summary>
        public bool Cancel { get; set; }
        public new long ResourceSize { get; private set; }
        public new long ReceiveSize { get; private set; }
        public TaskState State { get; private set; }
        public new int Progress { get; private set; }

        /// <summary>True when the file was there already and nothing was fetched.</summary>
        public bool Emulation { get; internal set; }
    }
}
