using System.IO;

namespace Welmero.CoreFoundation
{
    public partial class Mp3Info
    {
        /// <summary>Another name of <see cref="Duration"/>: the length in seconds.</summary>
        public int Lengths
        {
            get { return Duration; }
        }

        /// <summary>The file's size in bytes: the library's value for a song of it, else the file's on the disk.</summary>
        public long FileSize
        {
            get
            {
                MusicInfo music = this as MusicInfo;
                if (music != null)
                    return music.FileSize;
                return !string.IsNullOrEmpty(FilePath) && File.Exists(FilePath) ? new FileInfo(FilePath).Length : 0;
            }
        }

        private Media_Kind mMediaKind = Media_Kind.Music;

        /// <summary>What the file is (song, ringtone, ...): the library's value for a song of it.</summary>
        public Media_Kind MediaKind
        {
            get
            {
                MusicInfo music = this as MusicInfo;
                return music != null ? music.MediaKind : mMediaKind;
            }
            set
            {
                MusicInfo music = this as MusicInfo;
                if (music != null)
                    music.MediaKind = value;
                else
                    mMediaKind = value;
            }
        }

        /// <summary>Whether the file carries a cover.</summary>
        public bool HasPictures
        {
            get { return AlbumImage.Count > 0; }
        }
    }

    public partial class MusicAnalysisArgs
    {
        /// <summary>Set by a page following the scan to stop it.</summary>
        public bool Cancel { get; set; }
    }

    public partial class MusicManage
    {
        /// <summary>Another name of <see cref="AddMusicFolder"/>: takes the folder's songs (its song list) into the library.</summary>
        public void AddFiles(FolderInfo folder)
        {
            AddMusicFolder(folder);
        }

        /// <summary>The library's database (the other version's pages take the manager for it).</summary>
        public static explicit operator MusicDB(MusicManage manage)
        {
            return manage == null ? null : manage.MusicDB;
        }
    }

    public partial class MusicDB
    {
        /// <summary>The first song of the library with that title, or null.</summary>
        public MusicInfo GetItem(MusicState state, string title)
        {
            return GetAll_MusicInfo(state).Find(m => m.Title == title);
        }
    }
}
