using System.Collections.Generic;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>The music player as a plugin: what it plays now and its list.</summary>
    public partial interface IPluginPlayer : IPlugin
    {
        event GotoAllMusicHandler GotoAllMusicEvevt;

        MusicInfo CurrentMp3Info { get; set; }
        List<MusicInfo> CurrentMp3InfoList { get; set; }
        void GoToAllMusicByPath(string strPath);
        string GetListeningUrlFromGoogle(string musicID);
    }
}
