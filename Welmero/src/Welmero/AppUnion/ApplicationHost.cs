using System;
using System.Collections.ObjectModel;
using Microsoft.VisualBasic.ApplicationServices;

namespace Welmero.AppUnion
{
    /// <summary>
    /// The running program as the AppUnion windows see it: its assembly information and its
    /// command line, read the way the windows read it, the program's own path first and the
    /// arguments after it (PkgInfoForm takes the package path at index 1).
    /// </summary>
    internal static class ApplicationHost
    {
        private static HostApplication app;

        internal static ConsoleApplicationBase App
        {
            get
            {
                if (app == null)
                {
                    app = new HostApplication();
                }
                return app;
            }
        }

        private sealed class HostApplication : ConsoleApplicationBase
        {
            public HostApplication()
            {
                InternalCommandLine = new ReadOnlyCollection<string>(Environment.GetCommandLineArgs());
            }
        }
    }
}
