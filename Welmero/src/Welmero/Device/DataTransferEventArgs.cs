using System;

namespace Welmero.Device
{
    public delegate void DataTransferEventHandler(DataTransferEventArgs e);

    /// <summary>
    /// Progress of one file copied to or from the phone. A handler may set Cancel to stop the
    /// copy.
    /// </summary>
    public class DataTransferEventArgs : EventArgs
    {
        public DataTransferEventArgs(string fileOnPC, string fileOnPhone, long fileSize)
        {
            FileOnPC = fileOnPC;
            FileOniPhone = fileOnPhone;
            FileSize = fileSize;
        }

        public string FileOnPC { get; set; }

        public string FileOniPhone { get; set; }

        /// <summary>Length of the whole file.</summary>
        public long FileSize { get; set; }

        /// <summary>Bytes moved so far.</summary>
        public long TransSize { get; set; }

        /// <summary>Bytes moved by the last block.</summary>
        public int LastTransSize { get; set; }

        /// <summary>Bytes per second over the copy so far.</summary>
        public int Speed { get; set; }

        public bool Cancel { get; set; }

        public bool Success { get; set; }

        public string LastErrMsg { get; set; }

        public ErrorType ErrorType { get; set; }

        /// <summary>True once the last block is moved.</summary>
        public bool Finished { get { return FileSize >= 0 && TransSize >= FileSize; } }

        public long BytesCopied { get { return LastTransSize; } }

        public long TransferSize { get { return LastTransSize; } }

        public long TransferredSize { get { return LastTransSize; } }

        public long index { get { return TransSize; } }
    }
}
