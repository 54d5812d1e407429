using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Welmero.CoreFoundation
{
    // What the music pages (BaseMusicForm) use of a song besides its tags.
    public partial class MusicInfo
    {
        /// <summary>The album version the album match gave (four characters, "0000": none).</summary>
        public string AlbumVersion { get; set; }

        /// <summary>True once the song's wave outline was uploaded to the fingerprint service.</summary>
        public bool WaveUpload { get; set; }

        /// <summary>Another name of the covers (AlbumImage).</summary>
        public AlbumImages Images
        {
            get { return AlbumImage; }
        }

        /// <summary>The file's code for the match service: its hash (MD5 of the content, hex), computed once.</summary>
        public string getFileCode()
        {
            if (string.IsNullOrEmpty(FileHash) && FileExist)
            {
                using (MD5 md5 = MD5.Create())
                using (FileStream stream = File.OpenRead(FilePath))
                {
                    StringBuilder sb = new StringBuilder();
                    foreach (byte b in md5.ComputeHash(stream))
                        sb.Append(b.ToString("x2"));
                    FileHash = sb.ToString();
                }
            }
            return FileHash ?? string.Empty;
        }

        /// <summary>Reads the file's tags (again).</summary>
        public void Load()
        {
            Reload();
        }

        /// <summary>Reads the file's tags again (readTags), or only its size and date.</summary>
        public void Reload(bool readTags)
        {
            if (readTags)
            {
                Reload();
                return;
            }
            if (!FileExist)
                return;
            FileInfo fi = new FileInfo(FilePath);
            FileSize = fi.Length;
            ModifyDate = fi.LastWriteTime;
        }

        /// <summary>While the song plays its tags are not read again when the file changes (the watch stops).</summary>
        public void PlayLock()
        {
            if (mWatcher != null)
                mWatcher.EnableRaisingEvents = false;
        }
    }
}
