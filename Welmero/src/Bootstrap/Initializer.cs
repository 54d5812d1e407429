namespace Bootstrap
{
    /// <summary>
    /// The set-up hook the database classes call when they are made (ElementReader,
    /// PodcastGroupBuilder, TagByteKeys): it hands on to the library's start-up hook, which runs
    /// its set-up once.
    /// </summary>
    internal static class Initializer
    {
        internal static void Run()
        {
            App.Startup.StartupHelper.Initialize();
        }
    }
}
