/*
 * Builds two SQLite database files from the device object's tracks and playlists, writes each to a
 * temporary path and registers it in the device's upload map under the iTunes control folder.
 * Create_Library opens the first file, runs its schema text and prepares one reusable
 * parameterized command per kind of row. Inside a single transaction it then writes database and
 * version info, one item row per track with the genre, file-kind, composer, artist, album and
 * format rows it refers to, and one row per playlist with its track links. Create_Locations writes
 * the second file: one row per distinct leading path segment and one location row per track.
 * Name-to-id Hashtables are shared across the per-track insert methods, so each name is written
 * once and later rows can refer to its id. Create_Locations reads the file-kind map filled by
 * Create_Library, so it must follow it on the same instance.
 */
namespace DeviceLibraries
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.SQLite;
    using System.IO;
    using System.Windows.Forms;
    using SharePodLib;
    using SharePodLib.Parsers;
    using SharePodLib.Parsers.iTunesDB;
    using Welmero.CoreFoundation;
    using Welmero.Device;

    internal class LibraryDatabaseWriter : IDisposable
    {
        /// <summary>
        /// Both statement texts are read from the string table when the object is built. Each is
        /// executed once, right after its database file is opened, and any error from it is
        /// swallowed.
        /// </summary>
        private string createLibrarySql = GetString(219276);
        private string createLocationsSql = GetString(232994);
        protected IPod Device;
        protected SQLiteConnection Connection;
        protected SQLiteConnection LocationConnection;
        protected string LibraryTempPath;
        protected string LocationsTempPath;
        /// <summary>
        /// Distinct, non-empty field values across all device tracks, rebuilt and sorted by
        /// BuildSortLists. FindSortKey turns a value's position in one of these lists into a sort
        /// key, so they must be built before any row that binds a sort key.
        /// </summary>
        private List<string> SortedTitles = new List<string>();
        private List<string> SortedArtists = new List<string>();
        private List<string> SortedAlbums = new List<string>();
        private List<string> SortedGenres = new List<string>();
        private List<string> SortedComposers = new List<string>();
        private List<string> SortedAlbumArtists = new List<string>();
        /// <summary>
        /// Each of these maps a name (genre, album, artist, composer or file-type description) to
        /// the id written for it. AlbumTrackIds instead maps an album name to a track DBId.
        /// Create_Library creates all six fresh, so an insert method that runs before it finds them
        /// null.
        /// </summary>
        protected Hashtable GenreIds;
        protected Hashtable AlbumIds;
        protected Hashtable AlbumTrackIds;
        protected Hashtable ArtistIds;
        protected Hashtable ComposerIds;
        protected Hashtable FileTypeIds;
        /// <summary>
        /// Reusable commands, each attached to its connection by its InitCommand_ or InitLocations_
        /// method. The Insert_ methods only change parameter values and execute, and Create_Library
        /// or Create_Locations disposes them after the commit.
        /// </summary>
        protected SQLiteCommand GenreCommand;
        protected SQLiteCommand AvformatCommand;
        protected SQLiteCommand LocalKindCommand;
        protected SQLiteCommand ArtistCommand;
        protected SQLiteCommand AlbumCommand;
        protected SQLiteCommand ComposerCommand;
        protected SQLiteCommand ContainerCommand;
        protected SQLiteCommand ItemToContainerCommand;
        protected SQLiteCommand ItemCommand;
        protected SQLiteCommand VideoInfoCommand;
        /// <summary>
        /// Sequential counters start at 1 and are post-incremented by the insert methods that use
        /// them, so the first new genre gets 1, the second 2, and so on.
        /// </summary>
        protected long NextGenreId = 1L;
        protected long NextArtistId = 1L;
        protected long NextComposerId = 1L;
        protected long NextAlbumId = 1L;
        protected long NextFileTypeId = 1L;
        protected long NextContainerId = 1L;
        /// <summary>
        /// Maps each base path to its integer id in the locations file. It is created with the
        /// object and never reset by Create_Locations, so a second call on the same instance keeps
        /// the earlier paths and continues their numbering.
        /// </summary>
        protected Hashtable BaseLocations = new Hashtable();
        protected int NextBaseLocationId = 1;
        protected SQLiteCommand BaseLocationCommand;
        protected SQLiteCommand LocationCommand;

        /// <summary>
        /// Only stores the device. No file, connection or map exists until Create_Library or
        /// Create_Locations runs.
        /// </summary>
        public LibraryDatabaseWriter(IPod device)
        {
            this.Device = device;
        }

        /// <summary>
        /// Every SQL text and parameter name used below comes from this lookup by numeric id.
        /// </summary>
        private static string GetString(int id)
        {
            return AppResources.StringTable.OGo3BI1tc(id);
        }

        /// <summary>
        /// Collects each distinct non-empty title, artist, album, genre, composer and album artist,
        /// then sorts every list. List.Contains makes each duplicate check a linear scan over the
        /// values gathered so far. The method also fills AlbumTrackIds, so it needs the table that
        /// Create_Library creates, and Insert_Album later reads the entry for every album.
        /// </summary>
        private void BuildSortLists(TrackList tracks)
        {
            this.SortedTitles.Clear();
            this.SortedArtists.Clear();
            this.SortedAlbums.Clear();
            this.SortedGenres.Clear();
            this.SortedComposers.Clear();
            this.SortedAlbumArtists.Clear();
            foreach (Track track in tracks)
            {
                if (!string.IsNullOrEmpty(track.Title) && !this.SortedTitles.Contains(track.Title))
                {
                    this.SortedTitles.Add(track.Title);
                }
                if (!string.IsNullOrEmpty(track.Artist) && !this.SortedArtists.Contains(track.Artist))
                {
                    this.SortedArtists.Add(track.Artist);
                }
                if (!string.IsNullOrEmpty(track.Album))
                {
                    if (!this.SortedAlbums.Contains(track.Album))
                    {
                        this.SortedAlbums.Add(track.Album);
                        // On the first sighting of an album, this track's DBId is recorded only
                        // when the track carries artwork (nonzero ArtworkIdLink). Otherwise 0 is
                        // recorded.
                        long trackId = (track.ArtworkIdLink != 0u) ? track.DBId : 0L;
                        this.AlbumTrackIds.Add(track.Album, trackId);
                    }
                    else if (((long)this.AlbumTrackIds[track.Album] == 0L) && (track.ArtworkIdLink != 0u))
                    {
                        // An album recorded as 0 takes the DBId of the first later track that has
                        // artwork, and once nonzero it never changes. Example: tracks with links
                        // 0, 7 and 9 and DBIds 10, 11 and 12 leave the album at 11.
                        this.AlbumTrackIds[track.Album] = track.DBId;
                    }
                }
                if (!string.IsNullOrEmpty(track.Genre) && !this.SortedGenres.Contains(track.Genre))
                {
                    this.SortedGenres.Add(track.Genre);
                }
                if (!string.IsNullOrEmpty(track.Composer) && !this.SortedComposers.Contains(track.Composer))
                {
                    this.SortedComposers.Add(track.Composer);
                }
                if (!string.IsNullOrEmpty(track.AlbumArtist) && !this.SortedAlbumArtists.Contains(track.AlbumArtist))
                {
                    this.SortedAlbumArtists.Add(track.AlbumArtist);
                }
                // Pumps the Windows message queue after each track so a long list does not freeze
                // the UI. Event handlers may therefore run in the middle of this build.
                Application.DoEvents();
            }
            // The sort order decides the sort keys. The default string comparer is
            // culture-sensitive, so the keys can differ with the current culture.
            this.SortedTitles.Sort();
            this.SortedArtists.Sort();
            this.SortedAlbums.Sort();
            this.SortedGenres.Sort();
            this.SortedComposers.Sort();
            this.SortedAlbumArtists.Sort();
        }

        /// <summary>
        /// Combines two random 32-bit draws into a 64-bit id, with the first draw shifted into the
        /// high half. It redraws while the value already appears among the values of the given
        /// table. ContainsValue scans every entry, so each call costs time in proportion to the ids
        /// already issued.
        /// </summary>
        private long NewRandomId(Hashtable ids)
        {
            Random random = new Random();
            long id = 0L;
            do
            {
                id = (Convert.ToInt64(random.Next(int.MinValue, int.MaxValue)) << 32) | Convert.ToInt64(random.Next(int.MinValue, int.MaxValue));
            }
            while (ids.ContainsValue(id));
            return id;
        }

        /// <summary>
        /// Returns the 1-based position in the sorted list times 100. In ["Alpha", "Beta",
        /// "Gamma"], "Beta" sits at index 1 and gets 200. A text not in the list, including null or
        /// empty, gets 100, the same key as the first entry. The lookup is a linear scan using
        /// string equality.
        /// </summary>
        protected int FindSortKey(List<string> list, string text)
        {
            int sortKey = 100;
            int index = list.FindIndex(item => item == text);
            if (index >= 0)
            {
                sortKey = (index + 1) * 100;
            }
            return sortKey;
        }

        /// <summary>
        /// Writes one row from the device's music database: its database id, the master playlist
        /// id, its language and its library persistent id, with four parameters bound to null. Any
        /// exception is swallowed without logging, and the finally block disposes the command
        /// either way.
        /// </summary>
        protected virtual bool Insert_DbInfo()
        {
            bool succeeded = false;
            SQLiteCommand command = null;
            try
            {
                command = new SQLiteCommand();
                command.CommandText = GetString(234180);
                command.Connection = this.Connection;
                command.Parameters.Add(new SQLiteParameter(GetString(234648), ((MusicDatabase)this.Device.ITunesDB).GetDatabaseId()));
                // The casts to MusicDatabase and PlaylistList throw if the device holds other
                // types; the catch below absorbs that too.
                command.Parameters.Add(new SQLiteParameter(GetString(234660), ((Playlist)((PlaylistList)this.Device.Playlists).GetMasterPlaylist()).GetId()));
                command.Parameters.Add(new SQLiteParameter(GetString(234708), null));
                command.Parameters.Add(new SQLiteParameter(GetString(234746), (long)((MusicDatabase)this.Device.ITunesDB).GetLanguage()));
                command.Parameters.Add(new SQLiteParameter(GetString(234780), (long)((MusicDatabase)this.Device.ITunesDB).GetLibraryPersistentId()));
                command.Parameters.Add(new SQLiteParameter(GetString(234820), null));
                command.Parameters.Add(new SQLiteParameter(GetString(234848), null));
                command.Parameters.Add(new SQLiteParameter(GetString(234860), null));
                command.ExecuteNonQuery();
            }
            catch (Exception)
            {
            }
            finally
            {
                if (command != null)
                {
                    command.Dispose();
                }
            }
            return succeeded;
        }

        /// <summary>
        /// Writes one row holding the database version and a major number derived from it. A
        /// failure is logged and reported as false, while the surrounding transaction stays open
        /// for the inserts that follow.
        /// </summary>
        protected virtual bool Insert_VersionInfo()
        {
            bool succeeded = false;
            SQLiteCommand command = null;
            try
            {
                command = new SQLiteCommand();
                command.CommandText = GetString(234872);
                command.Connection = this.Connection;
                command.Parameters.Add(new SQLiteParameter(GetString(235054), 1));
                // A version below 40 gives 1, otherwise 2: version 25 binds 1, and version 40 or
                // 48 binds 2.
                int versionMajor = (((BaseDatabase)this.Device.ITunesDB).Version < 40) ? 1 : 2;
                command.Parameters.Add(new SQLiteParameter(GetString(235064), versionMajor));
                command.Parameters.Add(new SQLiteParameter(GetString(235080), ((BaseDatabase)this.Device.ITunesDB).Version));
                // These two parameters go through the constructor that takes a DbType, so they get
                // a type and no value.
                command.Parameters.Add(new SQLiteParameter(GetString(235096), DbType.AnsiString));
                command.Parameters.Add(new SQLiteParameter(GetString(235128), DbType.AnsiString));
                command.Parameters.Add(new SQLiteParameter(GetString(235158), 2));
                command.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(GetString(235180) + exception.Message);
            }
            finally
            {
                if (command != null)
                {
                    command.Dispose();
                }
            }
            return succeeded;
        }

        /// <summary>
        /// Every InitCommand_ method builds its command on the library connection. It must
        /// therefore run after Create_Library opens Connection and before the matching insert
        /// method.
        /// </summary>
        protected virtual void InitCommand_GenreMap()
        {
            this.GenreCommand = new SQLiteCommand();
            this.GenreCommand.CommandText = GetString(235222);
            this.GenreCommand.Connection = this.Connection;
            this.GenreCommand.Parameters.Add(new SQLiteParameter(GetString(235334)));
            this.GenreCommand.Parameters.Add(new SQLiteParameter(GetString(235344)));
        }

        /// <summary>
        /// Gives each distinct non-empty genre the next sequential id and writes it once; a
        /// repeated or empty genre returns false without touching the database. The name enters
        /// GenreIds before the execute, so if the execute fails the name keeps its id and is not
        /// retried for later tracks.
        /// </summary>
        protected virtual bool Insert_GenreMap(Track track)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(track.Genre) || this.GenreIds.ContainsKey(track.Genre))
                {
                    return succeeded;
                }
                this.GenreIds.Add(track.Genre, this.NextGenreId);
                // The current counter value is bound and then the counter moves on: with
                // NextGenreId at 3, this genre is written as 3 and the next new one will get 4.
                this.GenreCommand.Parameters[GetString(235360)].Value = this.NextGenreId++;
                this.GenreCommand.Parameters[GetString(235370)].Value = track.Genre;
                this.GenreCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(GetString(235386) + exception.Message);
            }
            return succeeded;
        }

        protected virtual void InitCommand_AvformatInfo()
        {
            this.AvformatCommand = new SQLiteCommand();
            this.AvformatCommand.CommandText = GetString(235422);
            this.AvformatCommand.Connection = this.Connection;
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236444)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236466)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236484)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236514)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236536)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236564)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236586)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236636)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236686)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236736)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236794)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236844)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(GetString(236884)));
        }

        /// <summary>
        /// Writes one row per track, keyed by its DBId, with a format code derived from the
        /// extension of FilePath, the bit rate and the sample rate. Every other field is bound as
        /// 0. It runs for every track with no duplicate check.
        /// </summary>
        protected virtual bool Insert_AvformatInfo(Track track)
        {
            bool succeeded = false;
            try
            {
                this.AvformatCommand.Parameters[GetString(236944)].Value = track.DBId;
                this.AvformatCommand.Parameters[GetString(236966)].Value = 0;
                // Path.GetExtension includes the leading dot and gives an empty string when
                // FilePath has no extension.
                this.AvformatCommand.Parameters[GetString(236984)].Value = SharePodLib.Parsers.Helpers.GetAudioFormatCode(Path.GetExtension(track.FilePath));
                this.AvformatCommand.Parameters[GetString(237014)].Value = track.Bitrate;
                this.AvformatCommand.Parameters[GetString(237036)].Value = track.SampleRate;
                this.AvformatCommand.Parameters[GetString(237064)].Value = 0;
                this.AvformatCommand.Parameters[GetString(237086)].Value = 0;
                this.AvformatCommand.Parameters[GetString(237136)].Value = 0;
                this.AvformatCommand.Parameters[GetString(237186)].Value = 0;
                this.AvformatCommand.Parameters[GetString(237236)].Value = 0;
                this.AvformatCommand.Parameters[GetString(237294)].Value = 0;
                this.AvformatCommand.Parameters[GetString(237344)].Value = 0;
                this.AvformatCommand.Parameters[GetString(237384)].Value = 0;
                this.AvformatCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(GetString(237444) + exception.Message);
            }
            return succeeded;
        }

        protected virtual void InitCommand_LocalKindMap()
        {
            this.LocalKindCommand = new SQLiteCommand();
            this.LocalKindCommand.CommandText = GetString(237488);
            this.LocalKindCommand.Connection = this.Connection;
            this.LocalKindCommand.Parameters.Add(new SQLiteParameter(GetString(237612)));
            this.LocalKindCommand.Parameters.Add(new SQLiteParameter(GetString(237622)));
        }

        /// <summary>
        /// Same pattern as Insert_GenreMap, but keyed by FileTypeDescription with its own counter.
        /// Insert_Location later looks these ids up, so this map must be filled before the
        /// locations file is built.
        /// </summary>
        protected virtual bool Insert_LocalKindMap(Track track)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(track.FileTypeDescription) || this.FileTypeIds.ContainsKey(track.FileTypeDescription))
                {
                    return succeeded;
                }
                // The description is mapped before the execute, so a failed insert still reserves
                // its id and blocks later attempts.
                this.FileTypeIds.Add(track.FileTypeDescription, this.NextFileTypeId);
                this.LocalKindCommand.Parameters[GetString(237636)].Value = this.NextFileTypeId++;
                this.LocalKindCommand.Parameters[GetString(237646)].Value = track.FileTypeDescription;
                this.LocalKindCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(GetString(237660) + exception.Message);
            }
            return succeeded;
        }

        protected virtual void InitCommand_Artist()
        {
            this.ArtistCommand = new SQLiteCommand();
            this.ArtistCommand.CommandText = GetString(237704);
            this.ArtistCommand.Connection = this.Connection;
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(GetString(238078)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(GetString(238090)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(GetString(238104)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(GetString(238138)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(GetString(238178)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(GetString(238192)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(GetString(238218)));
        }

        /// <summary>
        /// Unlike genres and file kinds, artists get random 64-bit ids from NewRandomId rather than
        /// a counter. The row carries the track's media type as an integer, the artist name twice
        /// and its sort key.
        /// </summary>
        protected virtual bool Insert_Artist(Track track)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(track.Artist) || this.ArtistIds.ContainsKey(track.Artist))
                {
                    return succeeded;
                }
                long artistId = this.NewRandomId(this.ArtistIds);
                this.ArtistIds.Add(track.Artist, artistId);
                this.ArtistCommand.Parameters[GetString(238242)].Value = artistId;
                // The row stores the media type of the first track seen for this artist; later
                // tracks by the same artist never update it.
                this.ArtistCommand.Parameters[GetString(238254)].Value = (int)track.MediaType;
                this.ArtistCommand.Parameters[GetString(238268)].Value = 0;
                this.ArtistCommand.Parameters[GetString(238302)].Value = 0;
                this.ArtistCommand.Parameters[GetString(238342)].Value = track.Artist;
                this.ArtistCommand.Parameters[GetString(238356)].Value = this.FindSortKey(this.SortedArtists, track.Artist);
                this.ArtistCommand.Parameters[GetString(238382)].Value = track.Artist;
                this.ArtistCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(GetString(238406) + exception.Message);
            }
            return succeeded;
        }

        protected virtual void InitCommand_Composer()
        {
            this.ComposerCommand = new SQLiteCommand();
            this.ComposerCommand.CommandText = GetString(238438);
            this.ComposerCommand.Connection = this.Connection;
            this.ComposerCommand.Parameters.Add(new SQLiteParameter(GetString(238648)));
            this.ComposerCommand.Parameters.Add(new SQLiteParameter(GetString(238660)));
            this.ComposerCommand.Parameters.Add(new SQLiteParameter(GetString(238674)));
            this.ComposerCommand.Parameters.Add(new SQLiteParameter(GetString(238700)));
        }

        /// <summary>
        /// Writes each distinct non-empty composer once, with a random id from NewRandomId, the
        /// name, its sort key and the name again. Like the other lookups, the name is mapped before
        /// the execute.
        /// </summary>
        protected virtual bool Insert_Composer(Track track)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(track.Composer) || this.ComposerIds.ContainsKey(track.Composer))
                {
                    return succeeded;
                }
                long composerId = this.NewRandomId(this.ComposerIds);
                this.ComposerIds.Add(track.Composer, composerId);
                this.ComposerCommand.Parameters[GetString(238724)].Value = composerId;
                this.ComposerCommand.Parameters[GetString(238736)].Value = track.Composer;
                this.ComposerCommand.Parameters[GetString(238750)].Value = this.FindSortKey(this.SortedComposers, track.Composer);
                this.ComposerCommand.Parameters[GetString(238776)].Value = track.Composer;
                this.ComposerCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(GetString(238800) + exception.Message);
            }
            return succeeded;
        }

        protected virtual void InitCommand_Album()
        {
            this.AlbumCommand = new SQLiteCommand();
            this.AlbumCommand.CommandText = GetString(238836);
            this.AlbumCommand.Connection = this.Connection;
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239414)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239426)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239440)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239474)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239512)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239538)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239566)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239580)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239606)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239644)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(GetString(239666)));
        }

        /// <summary>
        /// The numeric cases are tested first, so an enum member whose value is 4, 5 or 6 takes the
        /// switch result even if it is TVShow or iTunesU. Values 4 and 6 give 3, 5 gives 2, TVShow
        /// gives 4, iTunesU gives 6, and anything else falls back to 2.
        /// </summary>
        protected int MediaTypeToCode(MediaType mediaType)
        {
            switch ((int)mediaType)
            {
                case 4:
                case 6:
                    return 3;

                case 5:
                    return 2;
            }
            if (mediaType == MediaType.TVShow)
            {
                return 4;
            }
            if (mediaType == MediaType.iTunesU)
            {
                return 6;
            }
            return 2;
        }

        /// <summary>
        /// Writes each distinct non-empty album once with a random id. The row gets a kind code
        /// from MediaTypeToCode, the artwork track id recorded by BuildSortLists, and the artist id
        /// of the track that first introduces the album.
        /// </summary>
        protected virtual bool Insert_Album(Track track)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(track.Album) || this.AlbumIds.ContainsKey(track.Album))
                {
                    return succeeded;
                }
                long albumId = this.NewRandomId(this.AlbumIds);
                this.AlbumIds.Add(track.Album, albumId);
                this.AlbumCommand.Parameters[GetString(239698)].Value = albumId;
                // The kind code comes from the first track seen with this album, so later tracks
                // of another media type do not change it.
                this.AlbumCommand.Parameters[GetString(239710)].Value = this.MediaTypeToCode(track.MediaType);
                this.AlbumCommand.Parameters[GetString(239724)].Value = 0;
                // BuildSortLists adds every non-empty album to AlbumTrackIds, so this binds either
                // the recorded DBId or 0.
                this.AlbumCommand.Parameters[GetString(239758)].Value = this.AlbumTrackIds[track.Album];
                // This relies on Insert_Artist having run first for this track, and a track with
                // a null or empty artist gets null.
                this.AlbumCommand.Parameters[GetString(239796)].Value = (track.Artist != null && this.ArtistIds.ContainsKey(track.Artist)) ? this.ArtistIds[track.Artist] : null;
                this.AlbumCommand.Parameters[GetString(239822)].Value = 0;
                this.AlbumCommand.Parameters[GetString(239850)].Value = track.Album;
                this.AlbumCommand.Parameters[GetString(239864)].Value = this.FindSortKey(this.SortedAlbums, track.Album);
                this.AlbumCommand.Parameters[GetString(239890)].Value = 0;
                this.AlbumCommand.Parameters[GetString(239928)].Value = null;
                this.AlbumCommand.Parameters[GetString(239950)].Value = 0;
                this.AlbumCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(GetString(239982) + exception.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the command used by Insert_VideoInfo, which Insert_Item calls only for the
        /// video-type tracks it selects.
        /// </summary>
        protected virtual void InitCommand_VedioInfo()
        {
            this.VideoInfoCommand = new SQLiteCommand();
            this.VideoInfoCommand.CommandText = GetString(240012);
            this.VideoInfoCommand.Connection = this.Connection;
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241574)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241596)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241640)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241672)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241710)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241758)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241802)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241842)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241874)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241906)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241938)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(241972)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242012)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242046)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242086)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242132)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242172)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242200)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242238)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242264)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242300)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242330)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(GetString(242382)));
        }

        /// <summary>
        /// Writes a row keyed by the track's DBId. Apart from the id, one parameter is bound to 1
        /// and the rest to 0 or null, so no video property of the track is read.
        /// </summary>
        protected virtual bool Insert_VideoInfo(Track track)
        {
            bool succeeded = false;
            try
            {
                this.VideoInfoCommand.Parameters[GetString(242408)].Value = track.DBId;
                this.VideoInfoCommand.Parameters[GetString(242430)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242474)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242506)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242544)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242592)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242636)].Value = 1;
                this.VideoInfoCommand.Parameters[GetString(242676)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242708)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242740)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242772)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242806)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242846)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242880)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242920)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(242966)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(243006)].Value = null;
                this.VideoInfoCommand.Parameters[GetString(243034)].Value = null;
                this.VideoInfoCommand.Parameters[GetString(243072)].Value = null;
                this.VideoInfoCommand.Parameters[GetString(243098)].Value = 0;
                this.VideoInfoCommand.Parameters[GetString(243134)].Value = null;
                this.VideoInfoCommand.Parameters[GetString(243164)].Value = null;
                this.VideoInfoCommand.Parameters[GetString(243216)].Value = null;
                this.VideoInfoCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(GetString(243242) + exception.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the per-playlist row command. Insert_Playlist fills it only after it has walked
        /// the playlist's tracks.
        /// </summary>
        protected virtual void InitCommand_Container()
        {
            this.ContainerCommand = new SQLiteCommand();
            this.ContainerCommand.CommandText = GetString(243280);
            this.ContainerCommand.Connection = this.Connection;
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(243914)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(243926)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(243968)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(243998)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244030)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244044)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244070)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244096)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244124)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244168)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244192)));
        }

        /// <summary>
        /// Prepares the link command that ties one track DBId to one playlist id at a position.
        /// </summary>
        protected virtual void InitCommand_ItemToContainer()
        {
            this.ItemToContainerCommand = new SQLiteCommand();
            this.ItemToContainerCommand.CommandText = GetString(244228);
            this.ItemToContainerCommand.Connection = this.Connection;
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244532)));
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244554)));
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244586)));
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter(GetString(244620)));
        }

        /// <summary>
        /// For each playlist, first writes one link row per track, then the playlist row itself. A
        /// failing link is logged and skipped. A failing playlist row ends the whole loop through
        /// the outer catch, so later playlists are not written and false is returned.
        /// </summary>
        protected virtual bool Insert_Playlist(PlaylistList playlists)
        {
            bool succeeded = false;
            try
            {
                int playlistIndex = 0;
                foreach (Playlist playlist in playlists)
                {
                    // Positions restart at 1 in every playlist, and mediaKinds collects the
                    // bitwise OR of the playlist's track media type values.
                    int position = 1;
                    int mediaKinds = 0;
                    foreach (Track track in playlist.Tracks)
                    {
                        try
                        {
                            this.ItemToContainerCommand.Parameters[GetString(244652)].Value = track.DBId;
                            this.ItemToContainerCommand.Parameters[GetString(244674)].Value = playlist.GetId();
                            this.ItemToContainerCommand.Parameters[GetString(244706)].Value = position;
                            this.ItemToContainerCommand.Parameters[GetString(244740)].Value = null;
                            // The position advances before the execute, so a failed insert leaves
                            // a gap: if the second of three tracks fails, the rows carry positions
                            // 1 and 3.
                            position++;
                            // Example: tracks whose media type values are 1 and 8 give mediaKinds
                            // 9, and an empty playlist keeps 0. The OR is taken even when the
                            // insert below fails.
                            mediaKinds |= (int)track.MediaType;
                            this.ItemToContainerCommand.ExecuteNonQuery();
                        }
                        catch (Exception exception)
                        {
                            Welmero.CoreFoundation.Common.Log(GetString(244772) + exception.Message);
                        }
                    }
                    this.ContainerCommand.Parameters[GetString(244822)].Value = playlist.GetId();
                    this.ContainerCommand.Parameters[GetString(244834)].Value = playlist.IsPodcastPlaylist ? 1 : 0;
                    // The two timestamps come from separate DateTime.Now reads, each converted by
                    // ConvertToPhoneTime.
                    this.ContainerCommand.Parameters[GetString(244876)].Value = Welmero.CoreFoundation.Common.ConvertToPhoneTime(DateTime.Now);
                    this.ContainerCommand.Parameters[GetString(244906)].Value = Welmero.CoreFoundation.Common.ConvertToPhoneTime(DateTime.Now);
                    this.ContainerCommand.Parameters[GetString(244938)].Value = playlist.Name;
                    // Playlists are numbered 0, 1, 2 and so on, in the order the list enumerates
                    // them.
                    this.ContainerCommand.Parameters[GetString(244952)].Value = playlistIndex++;
                    this.ContainerCommand.Parameters[GetString(244978)].Value = 0;
                    this.ContainerCommand.Parameters[GetString(245004)].Value = mediaKinds;
                    this.ContainerCommand.Parameters[GetString(245032)].Value = 0;
                    // This flag is 1 for podcast playlists and for the master playlist, and 0 for
                    // all others.
                    this.ContainerCommand.Parameters[GetString(245076)].Value = (playlist.IsPodcastPlaylist || playlist.IsMaster) ? 1 : 0;
                    this.ContainerCommand.Parameters[GetString(245100)].Value = 0;
                    this.ContainerCommand.ExecuteNonQuery();
                }
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(GetString(245136) + exception.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the item command, the widest statement here. Insert_Item sets every one of its
        /// parameters again for each track.
        /// </summary>
        protected virtual void InitCommand_Item()
        {
            this.ItemCommand = new SQLiteCommand();
            this.ItemCommand.CommandText = GetString(245174);
            this.ItemCommand.Connection = this.Connection;
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(247776)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(247788)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(247814)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(247846)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(247860)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(247894)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(247934)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(247980)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248014)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248052)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248084)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248114)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248146)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248188)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248218)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248246)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248274)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248300)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248312)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248348)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248372)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248416)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248438)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248462)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248488)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248518)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248534)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248552)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248568)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248598)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248620)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248646)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248674)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248700)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248740)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248772)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248800)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248830)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248858)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248886)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248920)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(248962)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(249010)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(249050)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(249070)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(249092)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(GetString(249120)));
        }

        /// <summary>
        /// For each track, writes the lookup rows first so the item row can find their ids, then
        /// writes the item row itself. An error in one track's item insert is logged and the loop
        /// goes on. The result becomes true once any item row is written and stays false for an
        /// empty list.
        /// </summary>
        protected virtual bool Insert_Item(TrackList tracks)
        {
            bool succeeded = false;
            foreach (Track track in tracks)
            {
                this.Insert_LocalKindMap(track);
                this.Insert_GenreMap(track);
                this.Insert_Composer(track);
                // Artist must come before Album, because Insert_Album binds the artist id of the
                // current track from ArtistIds.
                this.Insert_Artist(track);
                this.Insert_Album(track);
                this.Insert_AvformatInfo(track);
                // Only these five media types also get a video row.
                if ((track.MediaType == MediaType.Video) || (track.MediaType == MediaType.MusicVideo) || (track.MediaType == MediaType.VideoPodcast) || (track.MediaType == MediaType.iTunesU) || (track.MediaType == MediaType.TVShow))
                {
                    this.Insert_VideoInfo(track);
                }
                try
                {
                    this.ItemCommand.Parameters[GetString(249158)].Value = track.DBId;
                    this.ItemCommand.Parameters[GetString(249170)].Value = (int)track.MediaType;
                    // The added date is the current time converted by GetTimeStampFromDate, so
                    // tracks in one run get nearly the same value.
                    this.ItemCommand.Parameters[GetString(249196)].Value = (long)SharePodLib.Parsers.Helpers.GetTimeStampFromDate(DateTime.Now);
                    this.ItemCommand.Parameters[GetString(249228)].Value = track.Year;
                    this.ItemCommand.Parameters[GetString(249242)].Value = 0;
                    this.ItemCommand.Parameters[GetString(249276)].Value = track.RememberPlaybackPosition ? 1 : 0;
                    this.ItemCommand.Parameters[GetString(249316)].Value = track.SkipWhenShuffling ? 1 : 0;
                    // Binds 2 when the track has no Artwork object and 1 otherwise.
                    this.ItemCommand.Parameters[GetString(249362)].Value = (track.Artwork == null) ? 2 : 1;
                    this.ItemCommand.Parameters[GetString(249396)].Value = track.ArtworkIdLink;
                    this.ItemCommand.Parameters[GetString(249434)].Value = 0f;
                    this.ItemCommand.Parameters[GetString(249466)].Value = 0f;
                    this.ItemCommand.Parameters[GetString(249496)].Value = track.Length.MilliSeconds;
                    this.ItemCommand.Parameters[GetString(249528)].Value = null;
                    this.ItemCommand.Parameters[GetString(249570)].Value = track.TrackNumber;
                    this.ItemCommand.Parameters[GetString(249600)].Value = track.TrackCount;
                    this.ItemCommand.Parameters[GetString(249628)].Value = track.DiscNumber;
                    this.ItemCommand.Parameters[GetString(249656)].Value = track.DiscCount;
                    this.ItemCommand.Parameters[GetString(249682)].Value = track.BPM;
                    this.ItemCommand.Parameters[GetString(249694)].Value = track.VolumeAdjustment;
                    this.ItemCommand.Parameters[GetString(249730)].Value = null;
                    this.ItemCommand.Parameters[GetString(249754)].Value = null;
                    // Hashtable.ContainsKey throws on a null key, so a null Genre, Album, Artist
                    // or Composer is checked first and binds null. Empty strings pass the check and
                    // bind null, since no map ever stores an empty name.
                    this.ItemCommand.Parameters[GetString(249798)].Value = (track.Genre != null && this.GenreIds.ContainsKey(track.Genre)) ? this.GenreIds[track.Genre] : null;
                    this.ItemCommand.Parameters[GetString(249820)].Value = (track.Album != null && this.AlbumIds.ContainsKey(track.Album)) ? this.AlbumIds[track.Album] : null;
                    this.ItemCommand.Parameters[GetString(249844)].Value = (track.Artist != null && this.ArtistIds.ContainsKey(track.Artist)) ? this.ArtistIds[track.Artist] : null;
                    this.ItemCommand.Parameters[GetString(249870)].Value = (track.Composer != null && this.ComposerIds.ContainsKey(track.Composer)) ? this.ComposerIds[track.Composer] : null;
                    // Title, artist, album, album artist and composer are each bound twice, here
                    // and in the next group, as the same raw strings.
                    this.ItemCommand.Parameters[GetString(249900)].Value = track.Title;
                    this.ItemCommand.Parameters[GetString(249916)].Value = track.Artist;
                    this.ItemCommand.Parameters[GetString(249934)].Value = track.Album;
                    this.ItemCommand.Parameters[GetString(249950)].Value = track.AlbumArtist;
                    this.ItemCommand.Parameters[GetString(249980)].Value = track.Composer;
                    this.ItemCommand.Parameters[GetString(250002)].Value = track.Title;
                    this.ItemCommand.Parameters[GetString(250028)].Value = track.Artist;
                    this.ItemCommand.Parameters[GetString(250056)].Value = track.Album;
                    this.ItemCommand.Parameters[GetString(250082)].Value = track.AlbumArtist;
                    this.ItemCommand.Parameters[GetString(250122)].Value = track.Composer;
                    // Sort keys come from the lists built by BuildSortLists: the third title in
                    // sorted order gets 300, and a null or empty field gets 100.
                    this.ItemCommand.Parameters[GetString(250154)].Value = this.FindSortKey(this.SortedTitles, track.Title);
                    this.ItemCommand.Parameters[GetString(250182)].Value = this.FindSortKey(this.SortedArtists, track.Artist);
                    this.ItemCommand.Parameters[GetString(250212)].Value = this.FindSortKey(this.SortedAlbums, track.Album);
                    this.ItemCommand.Parameters[GetString(250240)].Value = this.FindSortKey(this.SortedGenres, track.Genre);
                    this.ItemCommand.Parameters[GetString(250268)].Value = this.FindSortKey(this.SortedComposers, track.Composer);
                    this.ItemCommand.Parameters[GetString(250302)].Value = this.FindSortKey(this.SortedAlbumArtists, track.AlbumArtist);
                    // This parameter takes the value already bound to another parameter of the
                    // same command, not a field of the track.
                    this.ItemCommand.Parameters[GetString(250344)].Value = this.ItemCommand.Parameters[GetString(250392)].Value;
                    this.ItemCommand.Parameters[GetString(250434)].Value = null;
                    this.ItemCommand.Parameters[GetString(250474)].Value = track.Comment;
                    this.ItemCommand.Parameters[GetString(250494)].Value = null;
                    this.ItemCommand.Parameters[GetString(250516)].Value = null;
                    this.ItemCommand.Parameters[GetString(250544)].Value = null;
                    this.ItemCommand.ExecuteNonQuery();
                    succeeded = true;
                }
                catch (Exception exception)
                {
                    Welmero.CoreFoundation.Common.Log(GetString(250582) + exception.Message);
                }
            }
            return succeeded;
        }

        /// <summary>
        /// Builds the library file at a new temp path. Errors from the schema step are swallowed,
        /// so a problem there surfaces only as logged insert errors. The maps are reset and every
        /// command prepared before the transaction opens. All inserts then share that transaction
        /// and land together at Commit, after which the commands are disposed, the connection
        /// closed and the file registered for upload.
        /// </summary>
        public virtual void Create_Library()
        {
            this.LibraryTempPath = this.Device.CreateTempPath();
            this.Connection = SQLiteClass.CreateConnectionFromFile(this.LibraryTempPath);
            try
            {
                SQLiteClass.ExecuteNoneQuery(this.createLibrarySql, this.Connection);
            }
            catch
            {
            }
            // Fresh maps on every call drop ids and artwork ids from an earlier run on this
            // instance, but counters such as NextGenreId keep counting.
            this.GenreIds = new Hashtable();
            this.AlbumIds = new Hashtable();
            this.ArtistIds = new Hashtable();
            this.ComposerIds = new Hashtable();
            this.FileTypeIds = new Hashtable();
            this.AlbumTrackIds = new Hashtable();
            this.InitCommand_Album();
            this.InitCommand_Artist();
            this.InitCommand_AvformatInfo();
            this.InitCommand_Composer();
            this.InitCommand_Container();
            this.InitCommand_GenreMap();
            this.InitCommand_Item();
            this.InitCommand_ItemToContainer();
            this.InitCommand_LocalKindMap();
            this.InitCommand_VedioInfo();
            // A single transaction around many one-row inserts spares SQLite a separate commit for
            // each row.
            SQLiteTransaction transaction = this.Connection.BeginTransaction();
            this.Insert_DbInfo();
            this.Insert_VersionInfo();
            // BuildSortLists must run before Insert_Item, because it fills AlbumTrackIds and the
            // sorted lists that the inserts read.
            this.BuildSortLists((TrackList)this.Device.Tracks);
            this.Insert_Item((TrackList)this.Device.Tracks);
            this.Insert_Playlist((PlaylistList)this.Device.Playlists);
            transaction.Commit();
            this.AlbumCommand.Dispose();
            this.ArtistCommand.Dispose();
            this.AvformatCommand.Dispose();
            this.ComposerCommand.Dispose();
            this.ContainerCommand.Dispose();
            this.GenreCommand.Dispose();
            this.ItemCommand.Dispose();
            this.ItemToContainerCommand.Dispose();
            this.LocalKindCommand.Dispose();
            this.VideoInfoCommand.Dispose();
            this.Connection.Close();
            // Registers the temp file in DicUploadFiles under a key built from the device's iTunes
            // control folder and a name from the string table. Any earlier entry under the same
            // key is replaced.
            this.Device.DicUploadFiles[((iPhoneDevice)this.Device.FileSystem).iPath.iTunesControlFolder + GetString(250610)] = this.LibraryTempPath;
        }

        /// <summary>
        /// The location commands use LocationConnection, so they need Create_Locations to have
        /// opened it first.
        /// </summary>
        protected virtual void InitLocations_BaseLocation()
        {
            this.BaseLocationCommand = new SQLiteCommand();
            this.BaseLocationCommand.CommandText = GetString(250694);
            this.BaseLocationCommand.Connection = this.LocationConnection;
            this.BaseLocationCommand.Parameters.Add(new SQLiteParameter(GetString(250810)));
            this.BaseLocationCommand.Parameters.Add(new SQLiteParameter(GetString(250820)));
        }

        /// <summary>
        /// Assigns integer ids 1, 2, 3 and so on to distinct non-empty base paths. Errors are
        /// swallowed without logging, and a path already entered in BaseLocations keeps its id even
        /// if its row failed.
        /// </summary>
        protected virtual bool Insert_BaseLocation(string path)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(path) || this.BaseLocations.ContainsKey(path))
                {
                    return succeeded;
                }
                this.BaseLocations.Add(path, this.NextBaseLocationId);
                this.BaseLocationCommand.Parameters[GetString(250834)].Value = this.NextBaseLocationId++;
                this.BaseLocationCommand.Parameters[GetString(250844)].Value = path;
                this.BaseLocationCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception)
            {
            }
            return succeeded;
        }

        protected virtual void InitLocations_Location()
        {
            this.LocationCommand = new SQLiteCommand();
            this.LocationCommand.CommandText = GetString(250858);
            this.LocationCommand.Connection = this.LocationConnection;
            this.LocationCommand.Parameters.Add(new SQLiteParameter(GetString(251346)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(GetString(251368)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(GetString(251386)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(GetString(251424)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(GetString(251456)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(GetString(251478)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(GetString(251502)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(GetString(251522)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(GetString(251552)));
        }

        /// <summary>
        /// Writes one location row per track. An exception on any track makes the overall result
        /// false, but the loop still continues with the next track.
        /// </summary>
        protected virtual bool Insert_Location(TrackList tracks)
        {
            bool succeeded = true;
            foreach (Track track in tracks)
            {
                try
                {
                    // The base path is the text between the first character and the next
                    // separator, searched from index 1. With a separator at index 4, Substring(1,
                    // 3) takes characters 1 to 3, and the relative part bound below starts at the
                    // separator itself. No separator gives -1, Substring throws, and the track
                    // gets no row. A separator at index 1 gives an empty base path, which
                    // Insert_BaseLocation ignores, so that row binds null.
                    int separatorIndex = track.FilePath.IndexOf(GetString(251576), 1);
                    string basePath = track.FilePath.Substring(1, separatorIndex - 1);
                    if (!this.BaseLocations.ContainsKey(basePath))
                    {
                        this.Insert_BaseLocation(basePath);
                    }
                    this.LocationCommand.Parameters[GetString(251582)].Value = track.DBId;
                    this.LocationCommand.Parameters[GetString(251604)].Value = 0;
                    this.LocationCommand.Parameters[GetString(251622)].Value = this.BaseLocations[basePath];
                    this.LocationCommand.Parameters[GetString(251660)].Value = 1179208773;
                    this.LocationCommand.Parameters[GetString(251692)].Value = track.FilePath.Substring(separatorIndex);
                    // The file type code comes from the extension of FilePathOnPC, while the
                    // stored relative path comes from FilePath.
                    this.LocationCommand.Parameters[GetString(251714)].Value = (long)SharePodLib.Parsers.Helpers.GetFileTypeCode(Path.GetExtension(track.FilePathOnPC));
                    // FileTypeIds is filled only by Create_Library, so Create_Locations must run
                    // after it. A null description, or one with no entry, binds null.
                    this.LocationCommand.Parameters[GetString(251738)].Value = (track.FileTypeDescription != null) ? this.FileTypeIds[track.FileTypeDescription] : null;
                    this.LocationCommand.Parameters[GetString(251758)].Value = (long)track.DateLastModified.TimeStamp;
                    this.LocationCommand.Parameters[GetString(251788)].Value = track.FileSize.ByteCount;
                    this.LocationCommand.ExecuteNonQuery();
                }
                catch (Exception)
                {
                    succeeded = false;
                }
            }
            return succeeded;
        }

        /// <summary>
        /// Builds the locations file at its own temp path and connection, with the same pattern as
        /// Create_Library: schema errors swallowed, commands prepared, one transaction around all
        /// inserts, then dispose, close and register for upload. It reads FileTypeIds, so on a
        /// fresh instance it needs Create_Library to have run.
        /// </summary>
        public virtual void Create_Locations()
        {
            this.LocationsTempPath = this.Device.CreateTempPath();
            this.LocationConnection = SQLiteClass.CreateConnectionFromFile(this.LocationsTempPath);
            try
            {
                SQLiteClass.ExecuteNoneQuery(this.createLocationsSql, this.LocationConnection);
            }
            catch
            {
            }
            this.InitLocations_BaseLocation();
            this.InitLocations_Location();
            // The transaction wraps every base-path and location insert, so all of them commit
            // together.
            SQLiteTransaction transaction = this.LocationConnection.BeginTransaction();
            this.Insert_Location((TrackList)this.Device.Tracks);
            transaction.Commit();
            this.BaseLocationCommand.Dispose();
            this.LocationCommand.Dispose();
            this.LocationConnection.Close();
            // Like the library file, this temp file is placed in DicUploadFiles under the control
            // folder plus a name from the string table, replacing any earlier entry.
            this.Device.DicUploadFiles[((iPhoneDevice)this.Device.FileSystem).iPath.iTunesControlFolder + GetString(251812)] = this.LocationsTempPath;
        }

        /// <summary>
        /// Only clears the id maps. The empty catch covers an instance where Create_Library never
        /// ran and the maps are still null: the first Clear then throws and the rest are skipped.
        /// </summary>
        public void Dispose()
        {
            try
            {
                this.GenreIds.Clear();
                this.AlbumIds.Clear();
                this.ArtistIds.Clear();
                this.ComposerIds.Clear();
                this.FileTypeIds.Clear();
                this.AlbumTrackIds.Clear();
            }
            catch
            {
            }
            GC.SuppressFinalize(this);
        }
    }
}
