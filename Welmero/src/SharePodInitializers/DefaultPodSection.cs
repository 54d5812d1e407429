using System.Runtime.CompilerServices;
using App.Startup;
using SharePodSections;

namespace SharePodInitializers
{
  internal class DefaultPodSection : PodHeaderSection
  {
    /// <summary>
    /// Every instance runs the startup routine when it is constructed, before any fields are set.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public DefaultPodSection() => InitializeRuntime();

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void InitializeRuntime()
    {
      StartupHelper.Initialize();
    }
  }
}
