using System;
using System.IO;
using App.Chunks;
using App.Playlists;
using ITunesDbFormat;
using SharePodLib.Parsers.iTunesDB.MHSD;

namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>
    /// The device's track database (iTunes_Control/iTunes/iTunesDB): its tracks, playlists,
    /// podcast playlists, albums and artists, read from and written to a local copy of the file.
    /// </summary>
    public class MusicDatabase : BaseDatabase
    {
        private readonly IPod _iPod;
        internal iTunesDBRoot Root;

        /// <summary>Raised after the database file was written.</summary>
        public event EventHandler DatabaseWritten;

        internal MusicDatabase(IPod iPod)
        {
            _iPod = iPod;
        }

        public IPod iPod
        {
            get { return _iPod; }
        }

        public override int Version
        {
            get { return Root == null ? 0 : Root.Version; }
        }

        /// <summary>Where the database lies on the device.</summary>
        public string DatabasePathOnPhone
        {
            get { return _iPod.DatabasePathOnPhone; }
        }

        /// <summary>The local copy last read or written.</summary>
        public string DatabasePathOnPC { get; private set; }

        internal void Read(string localFile)
        {
            DatabasePathOnPC = localFile;
            Root = new ITunesDbRootSection();
            using (BinaryReader reader = new BinaryReader(File.OpenRead(localFile)))
            {
                Root.Read(_iPod, reader);
            }
        }

        internal void CreateNew()
        {
            ITunesDbRootSection root = new ITunesDbRootSection();
            root.CreateNew(_iPod, ResourceStrings.StringLookup.p18xvyBBA(339282));
            Root = root;
            Playlist master = new Playlist(_iPod.DeviceName);
            master.IsMaster = true;
            Playlists.Add(master);
            // The root subscribes to DatabaseWritten when it reads; a new one does the same.
            using (MemoryStream ms = new MemoryStream())
            {
                BinaryWriter w = new BinaryWriter(ms);
                Root.Write(w);
                w.Flush();
                ms.Position = 0;
                Root = new ITunesDbRootSection();
                Root.Read(_iPod, new BinaryReader(ms));
            }
        }

        internal void Write(string localFile)
        {
            DatabasePathOnPC = localFile;
            using (BinaryWriter writer = new BinaryWriter(File.Create(localFile)))
            {
                Root.Write(writer);
            }
        }

        internal void OnDatabaseWritten()
        {
            EventHandler handler = DatabaseWritten;
            if (handler != null)
            {
                handler(this, EventArgs.Empty);
            }
        }

        public TrackList Tracks
        {
            get
            {
                ChunkElement chunk = Root == null ? null : Root.FindChunk(ChunkKind.Tracks);
                return chunk == null ? null : ((HeaderElement)chunk.GetContent()).GetTracks();
            }
        }

        public PlaylistList Playlists
        {
            get { return PlaylistsOf(ChunkKind.Playlists); }
        }

        public PlaylistList PodcastPlaylists
        {
            get { return PlaylistsOf(ChunkKind.Podcasts); }
        }

        public AlbumList Albums
        {
            get
            {
                ChunkElement chunk = Root == null ? null : Root.FindChunk(ChunkKind.Albums);
                return chunk == null ? null : ((AlbumListElement)chunk.GetContent()).GetAlbums();
            }
        }

        public ArtistList Artists
        {
            get
            {
                ChunkElement chunk = Root == null ? null : Root.FindChunk(ChunkKind.Artists);
                return chunk == null ? null : ((ArtistListElement)chunk.GetContent()).GetArtists();
            }
        }

        private PlaylistList PlaylistsOf(ChunkKind kind)
        {
            ChunkElement chunk = Root == null ? null : Root.FindChunk(kind);
            return chunk == null ? null : ((PlaylistListElement)chunk.GetContent()).GetPlaylistList();
        }

        /// <summary>Id of the database.</summary>
        internal long GetDatabaseId()
        {
            return Root.Id;
        }

        /// <summary>Language of the library.</summary>
        internal long GetLanguage()
        {
            return Root.Language;
        }

        /// <summary>Persistent id of the library the database came from.</summary>
        internal long GetLibraryPersistentId()
        {
            return Root.LibraryPersistentId;
        }
    }
}
