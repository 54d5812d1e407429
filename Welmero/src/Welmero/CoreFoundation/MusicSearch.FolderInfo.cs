using System;
using System.Collections.Generic;
using System.IO;

namespace Welmero.CoreFoundation
{
    // The first import's search (frmImportMusic): the music folders of this computer.
    public partial class MusicSearch
    {
        /// <summary>
        /// The folders that hold songs under the user's music folder and the program's download
        /// folder: one entry a folder, with its songs, watched, named after the folder.
        /// </summary>
        public List<FolderInfo> GetMusicFolderInfoList()
        {
            List<FolderInfo> result = new List<FolderInfo>();
            Dictionary<string, FolderInfo> byFolder = new Dictionary<string, FolderInfo>(StringComparer.OrdinalIgnoreCase);
            string music = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic, Environment.SpecialFolderOption.DoNotVerify);
            foreach (string root in new[] { music, Folder.DownloadFolder })
            {
                foreach (string file in SearchMusicFiles(root))
                {
                    string dir = Path.GetDirectoryName(file);
                    FolderInfo folder;
                    if (!byFolder.TryGetValue(dir, out folder))
                    {
                        folder = new FolderInfo(dir);
                        folder.MonitorState = MonitorState.Monitor;
                        byFolder.Add(dir, folder);
                        result.Add(folder);
                    }
                    if (!folder.SongList.Contains(file))
                        folder.SongList.Add(file);
                }
            }
            return result;
        }

        /// <summary>A folder found without a category is the user's own: it is named after the folder.</summary>
        public void CheckFolderInfoIsUserDefine(List<FolderInfo> folders)
        {
            if (folders == null)
                return;
            foreach (FolderInfo folder in folders)
            {
                if (string.IsNullOrEmpty(folder.Category))
                    folder.Category = Path.GetFileName(folder.MusicFolder.TrimEnd('\\', '/'));
            }
        }
    }
}
