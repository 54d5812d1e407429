using System;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>The program's web site pages: sharing an app there and opening an address in them.</summary>
    public interface IPluginWebSite : IPlugin
    {
        event EventHandler ShareSoft2TonbugTuiNoHandler;

        void ShareSoft2TonbugTui(PackageInfo package);
        void NavigateInTonbutui(string url);
    }
}
