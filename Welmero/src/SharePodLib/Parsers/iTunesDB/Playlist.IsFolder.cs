namespace SharePodLib.Parsers.iTunesDB
{
    public partial class Playlist
    {
        /// <summary>
        /// A folder of playlists rather than a list of songs (its flag is the byte after the
        /// hidden flag of the header).
        /// </summary>
        public bool IsFolder
        {
            get { return _fields[22 - 12] != 0; }
        }
    }
}
