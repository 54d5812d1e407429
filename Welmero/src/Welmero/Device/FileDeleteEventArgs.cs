using System;

namespace Welmero.Device
{
    public delegate void FileDeleteHandler(FileDeleteEventArgs e);

    /// <summary>
    /// One path removed from the phone while a folder is deleted; a handler may set Cancel to
    /// stop the deletion.
    /// </summary>
    public class FileDeleteEventArgs : EventArgs
    {
        public FileDeleteEventArgs(string filePath)
        {
            FilePath = filePath;
        }

        public string FilePath { get; private set; }

        public bool Cancel { get; set; }
    }
}
