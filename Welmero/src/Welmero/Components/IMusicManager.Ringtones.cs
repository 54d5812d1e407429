namespace Welmero.Components
{
    public partial interface IMusicManager
    {
        /// <summary>Takes a ringtone file (a finished ringtone download) into the library's ringtones.</summary>
        void AddRingTones(string strFilePath);

        /// <summary>Stops a scan that runs and scans the watched folders again.</summary>
        void RestartSearch();
    }
}
