using System;
using System.Windows.Forms;
using Welmero.AppUnion;

namespace PkgInstaller
{
    internal static class Program
    {
        /// <summary>
        /// Shows the package installer window for the package (.ipa) named by the first argument;
        /// the window reads it from the command line and installs it to the phone the user picks.
        /// </summary>
        [STAThread]
        private static int Main(string[] args)
        {
            if (args.Length == 0)
            {
                Console.Error.WriteLine("usage: pkginstaller PACKAGE.ipa");
                return 1;
            }
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new PkgInfoForm());
            return 0;
        }
    }
}
