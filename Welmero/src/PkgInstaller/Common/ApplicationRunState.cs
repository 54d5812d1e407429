using System.Threading;

namespace PkgInstaller.Common
{
    /// <summary>
    /// Keeps count of the windows the program opens outside its main window (the tip window and
    /// the like), which keep the program running while they are open.
    /// </summary>
    public static class ApplicationRunState
    {
        private static int sFormCount;

        /// <summary>A window of that kind was made.</summary>
        public static void AddForm()
        {
            Interlocked.Increment(ref sFormCount);
        }
    }
}
