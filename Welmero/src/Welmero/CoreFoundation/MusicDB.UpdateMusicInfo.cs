namespace Welmero.CoreFoundation
{
    public partial class MusicDB
    {
        /// <summary>Another name of Update_MusicInfo_Mp3Info (the music page saves a song's tags with it).</summary>
        public bool Update_MusicInfo(MusicInfo info)
        {
            return Update_MusicInfo_Mp3Info(info);
        }
    }
}
