using System.Collections.Generic;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>The music library: the folders it watches and the music in them.</summary>
    public partial interface IMusicManager
    {
        void LoadMusicByPath(string strPath);
        void RefreshMusic();
        void UpdateMusicDownloadFolder(string strFolder);
        List<FolderInfo> GetDBMusicFolderInfoList();
    }

    /// <summary>The music library as a plugin.</summary>
    public interface IPluginMusicManager : IPlugin, IMusicManager
    {
    }
}
