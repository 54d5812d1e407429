using System;
using System.Collections.Generic;

namespace Welmero.Device
{
    /// <summary>Files on the PC handed to a device page to put on the phone (e.g. dropped on it).</summary>
    public class FuncFilesEventArgs : EventArgs
    {
        private readonly List<string> mFiles;

        public FuncFilesEventArgs(IEnumerable<string> files)
        {
            mFiles = new List<string>(files ?? new string[0]);
        }

        public List<string> Files
        {
            get { return mFiles; }
        }
    }
}
