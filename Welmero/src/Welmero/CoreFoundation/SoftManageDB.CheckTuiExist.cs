using System.Collections.Generic;
using System.IO;

namespace Welmero.CoreFoundation
{
    public partial class SoftManageDB
    {
        /// <summary>
        /// Checks that the library's packages are still on the disk: one whose file is gone is
        /// no longer listed (it is marked uninstalled).
        /// </summary>
        public void CheckTuiExist()
        {
            List<string> gone = new List<string>();
            foreach (string[] row in Rows("SELECT PackagePath FROM SoftInfo WHERE State < @p0", StateUninstalled))
            {
                if (!File.Exists(row[0]))
                    gone.Add(row[0]);
            }
            foreach (string path in gone)
                Execute("UPDATE SoftInfo SET State = @p1 WHERE PackagePath = @p0", path, StateUninstalled);
        }
    }
}
