using System;
using System.Runtime.InteropServices;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// Loads a native audio library at run time and takes its functions as delegates (the
    /// ringtone maker's splitter). On Windows the system loader is used, elsewhere the dynamic
    /// linker (libdl).
    /// </summary>
    public static class API
    {
        public delegate bool Open(string fileName);

        public delegate bool Split(string targetFile, double startSeconds, double endSeconds, double timeChecked, double fullRangeChecked);

        public delegate int GetPercent();

        public delegate bool Close();

        public delegate bool Decode(string sourceFile, string targetFile);

        private static bool IsWindows
        {
            get { return Environment.OSVersion.Platform == PlatformID.Win32NT; }
        }

        [DllImport("kernel32.dll", EntryPoint = "LoadLibrary", CharSet = CharSet.Ansi)]
        private static extern IntPtr WinLoadLibrary(string path);

        [DllImport("kernel32.dll", EntryPoint = "GetProcAddress", CharSet = CharSet.Ansi)]
        private static extern IntPtr WinGetProcAddress(IntPtr library, string name);

        [DllImport("kernel32.dll", EntryPoint = "FreeLibrary")]
        private static extern bool WinFreeLibrary(IntPtr library);

        [DllImport("libdl.so.2", EntryPoint = "dlopen")]
        private static extern IntPtr dlopen(string path, int mode);

        [DllImport("libdl.so.2", EntryPoint = "dlsym")]
        private static extern IntPtr dlsym(IntPtr library, string name);

        [DllImport("libdl.so.2", EntryPoint = "dlclose")]
        private static extern int dlclose(IntPtr library);

        private const int RTLD_NOW = 2;

        /// <summary>The library's handle, or IntPtr.Zero when it can't be loaded.</summary>
        public static IntPtr LoadLibrary(string path)
        {
            try
            {
                return IsWindows ? WinLoadLibrary(path) : dlopen(path.Replace('\\', '/'), RTLD_NOW);
            }
            catch (Exception)
            {
                return IntPtr.Zero;
            }
        }

        public static bool FreeLibrary(IntPtr library)
        {
            if (library == IntPtr.Zero)
            {
                return false;
            }
            return IsWindows ? WinFreeLibrary(library) : dlclose(library) == 0;
        }

        /// <summary>The function of that name as a delegate of the given type, or null when the library has none.</summary>
        public static Delegate GetAddress(IntPtr library, string name, Type delegateType)
        {
            if (library == IntPtr.Zero)
            {
                return null;
            }
            IntPtr address = IsWindows ? WinGetProcAddress(library, name) : dlsym(library, name);
            if (address == IntPtr.Zero)
            {
                return null;
            }
            return Marshal.GetDelegateForFunctionPointer(address, delegateType);
        }
    }
}
