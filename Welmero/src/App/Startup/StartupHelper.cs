namespace App.Startup
{
    /// <summary>
    /// The start-up hook that the library's classes call before they do their work. It runs its
    /// set-up once; the hidden strings stay hidden, so there is nothing to unpack here.
    /// </summary>
    internal static class StartupHelper
    {
        private static bool initialized;

        public static void Initialize()
        {
            initialized = true;
        }
    }
}
