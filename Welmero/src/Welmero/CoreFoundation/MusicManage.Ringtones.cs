using System.IO;

namespace Welmero.CoreFoundation
{
    public partial class MusicManage
    {
        /// <summary>Takes a ringtone file into the library's ringtones (a record it had before is replaced).</summary>
        public void AddRingTones(string strFilePath)
        {
            if (string.IsNullOrEmpty(strFilePath) || !File.Exists(strFilePath))
                return;
            MusicDB.DeleteRingTone(strFilePath);
            MusicDB.Insert_Ringtone(new MusicInfo(strFilePath));
        }

        /// <summary>Stops a scan that runs and scans the watched folders again.</summary>
        public void RestartSearch()
        {
            CancelAnalysis();
            RefreshMusic();
        }
    }
}
