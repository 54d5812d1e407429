/*
 * Builds two SQLite databases that describe a device's music library, using the parsed track and
 * playlist lists, and queues each temporary file for upload under a name in the device's iTunes
 * control folder. Create_Library opens a fresh temporary database and prepares one reusable
 * parameterized command per table. Inside a single transaction it writes header rows, then for
 * each track the lookup rows (file kind, genre, composer, artist, album), the format and video
 * rows and the item row, and finally the playlists with their item links. Per-name Hashtables
 * remember ids already assigned, so each distinct name is inserted once and later rows can point
 * at it. Create_Locations writes a second database of file locations and reads the file-kind ids
 * that Create_Library filled in, so it expects that call to have run first.
 */
namespace LibraryDatabase
{
    using ResourceStrings;
    using SharePodLib.DataTypes;
    using SharePodLib.Parsers;
    using SharePodLib.Parsers.Artwork;
    using SharePodLib.Parsers.iTunesDB;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.SQLite;
    using System.IO;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// Holds all state for one build: connections, prepared commands, sorted value lists,
    /// name-to-id tables and id counters. The tables are created in Create_Library and shared by
    /// every insert method. IDisposable is used here only to clear those tables.
    /// </summary>
    internal class LibraryWriter : IDisposable
    {
        /// <summary>
        /// Schema batch that Create_Library runs on the new library database before any insert. The
        /// insert commands assume the tables it creates exist.
        /// </summary>
        private string librarySchema;
        /// <summary>
        /// Schema batch for the locations database, run the same way by Create_Locations.
        /// </summary>
        private string locationsSchema;
        /// <summary>
        /// Source of the tracks and playlists, the temporary file paths, the device path layout and
        /// the upload dictionary that the finished files are placed in.
        /// </summary>
        protected SharePodLib.IPod Device;
        /// <summary>
        /// Connection to the temporary library database. Every library command is bound to it, and
        /// it is closed at the end of Create_Library.
        /// </summary>
        protected SQLiteConnection Connection;
        /// <summary>
        /// Separate connection for the locations database, used only by the location commands.
        /// </summary>
        protected SQLiteConnection LocationConnection;
        /// <summary>
        /// Local path of the library file. It ends up as a value in Device.DicUploadFiles.
        /// </summary>
        protected string TempDatabasePath;
        protected string LocationsDatabasePath;
        /// <summary>
        /// The six lists below hold distinct non-empty values from all tracks, sorted by
        /// BuildSortLists. A value's position in its list becomes its sort key through GetIndexKey.
        /// </summary>
        private List<string> titleList;
        private List<string> artistList;
        private List<string> albumList;
        private List<string> genreList;
        private List<string> composerList;
        private List<string> albumArtistList;
        /// <summary>
        /// Each table below maps a name to the id assigned when its row was inserted. A key that is
        /// present means "already inserted", which is how duplicates are skipped and how item rows
        /// find their foreign keys.
        /// </summary>
        protected Hashtable GenreIds;
        protected Hashtable AlbumIds;
        /// <summary>
        /// Maps an album name to the DBId of the track that provides its artwork, or 0 if none of
        /// its tracks has an artwork link yet.
        /// </summary>
        protected Hashtable AlbumArtworkIds;
        protected Hashtable ArtistIds;
        protected Hashtable ComposerIds;
        /// <summary>
        /// File-type description to id. Create_Library fills it, and Insert_Location reads it
        /// later.
        /// </summary>
        protected Hashtable FileTypeIds;
        /// <summary>
        /// Each command is built once per run by its InitCommand method, reused for every row with
        /// only its parameter values changed, and disposed at the end of Create_Library.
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
        /// Counters for the ids that are handed out in sequence. Artist, album and composer ids
        /// come from ArtworkHelper.CreatePid instead, so their counters are not advanced in this
        /// code.
        /// </summary>
        protected long NextGenreId;
        protected long NextAlbumId;
        protected long NextComposerId;
        protected long NextArtistId;
        protected long NextFileTypeId;
        protected long NextItemId;
        /// <summary>
        /// Base directory path to location id, filled by Insert_BaseLocation. NextLocationId
        /// supplies the ids.
        /// </summary>
        protected Hashtable LocationIds;
        protected int NextLocationId;
        /// <summary>
        /// The two location commands run on LocationConnection, not on the library connection.
        /// </summary>
        protected SQLiteCommand BaseLocationCommand;
        protected SQLiteCommand LocationCommand;

        /// <summary>
        /// Collects the distinct titles, artists, albums, genres, composers and album artists from
        /// every track, then sorts each list. As a side effect it fills AlbumArtworkIds, which
        /// Insert_Album reads later. Each check uses List.Contains, an exact, case-sensitive
        /// comparison, so "Rock" and "rock" become two entries.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void BuildSortLists(TrackList tracks)
        {
            this.titleList.Clear();
            this.artistList.Clear();
            this.genreList.Clear();
            this.composerList.Clear();
            this.albumArtistList.Clear();
            // A single pass over the tracks fills all six lists together. Null and empty values
            // are never added, so a track without an artist adds nothing to artistList.
            foreach (Track current in tracks)
            {
                if (!string.IsNullOrEmpty(current.Title) && !this.titleList.Contains(current.Title))
                {
                    this.titleList.Add(current.Title);
                }
                if (!string.IsNullOrEmpty(current.Artist) && !this.artistList.Contains(current.Artist))
                {
                    this.artistList.Add(current.Artist);
                }
                if (!string.IsNullOrEmpty(current.Album))
                {
                    if (!this.albumList.Contains(current.Album))
                    {
                        this.albumList.Add(current.Album);
                        // The first track seen for an album decides its artwork row: its DBId when
                        // it has an artwork link, otherwise 0, which marks the album as still
                        // having no artwork.
                        this.AlbumArtworkIds.Add(current.Album, (current.ArtworkIdLink != 0) ? current.DBId : 0L);
                    }
                    else if (((long) this.AlbumArtworkIds[current.Album] == 0L) && (current.ArtworkIdLink != 0))
                    {
                        // A later track fills in an album that is still at 0 once that track has
                        // an artwork link. For example, track A with no link followed by track B
                        // with a link leaves the album pointing at B's DBId, and a later third
                        // track with artwork does not change it.
                        this.AlbumArtworkIds[current.Album] = current.DBId;
                    }
                }
                if (!string.IsNullOrEmpty(current.Genre) && !this.genreList.Contains(current.Genre))
                {
                    this.genreList.Add(current.Genre);
                }
                if (!string.IsNullOrEmpty(current.Composer) && !this.composerList.Contains(current.Composer))
                {
                    this.composerList.Add(current.Composer);
                }
                if (!string.IsNullOrEmpty(current.AlbumArtist) && !this.albumArtistList.Contains(current.AlbumArtist))
                {
                    this.albumArtistList.Add(current.AlbumArtist);
                }
                // Pumps the Windows Forms message loop once per track so the UI stays responsive
                // while a large library is scanned on the calling thread.
                System.Windows.Forms.Application.DoEvents();
            }
            // The lists are sorted after collection because GetIndexKey turns a value's position
            // in the sorted list into its sort key.
            this.titleList.Sort();
            this.artistList.Sort();
            // List.Sort uses the default string comparer, so the order follows culture rules,
            // while lookups in GetIndexKey use exact equality.
            this.albumList.Sort();
            this.genreList.Sort();
            this.composerList.Sort();
            this.albumArtistList.Sort();
        }

        /// <summary>
        /// Turns a value's position in a sorted list into a sort key spaced by 100. For the list
        /// ["A", "B", "C"], "A" gives 100, "B" gives 200 and "C" gives 300. A value not in the
        /// list, including null or empty, keeps the default of 100, the same key as the first
        /// entry.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected int GetIndexKey(List<string> list, string text)
        {
            // A new matcher is made for each call, with the text to look for stored in it, and its
            // Matches method is passed to FindIndex as the predicate.
            TextMatcher matcher = new TextMatcher();
            matcher.text = text;
            int sortKey = 100;
            // FindIndex scans from the start and returns -1 when nothing matches. That case leaves
            // sortKey at its default.
            int index = list.FindIndex(new Predicate<string>(matcher.Matches));
            if (index >= 0)
            {
                sortKey = (index + 1) * 100;
            }
            return sortKey;
        }

        /// <summary>
        /// Writes the database header row from the device's iTunes database: its id, the id of the
        /// master playlist, the language and the library persistent id, with the remaining fields
        /// null. Any exception is swallowed without logging and shows only as a false return, which
        /// Create_Library does not check.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_DbInfo()
        {
            bool succeeded = false;
            SQLiteCommand command = null;
            try
            {
                command = new SQLiteCommand();
                command.CommandText = StringLookup.p18xvyBBA(367430);
                command.Connection = this.Connection;
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(367898), (object) this.Device.ITunesDB.GetDatabaseId()));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(367910), (object) ((Playlist) ((PlaylistList) this.Device.Playlists).GetMasterPlaylist()).GetId()));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(367958), (object) null));
                // The language and persistent id are cast to long before binding, so they are
                // stored as integers.
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(367996), (object) (long) ((MusicDatabase) this.Device.ITunesDB).GetLanguage()));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368030), (object) (long) ((MusicDatabase) this.Device.ITunesDB).GetLibraryPersistentId()));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368070), (object) null));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368098), (object) null));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368110), (object) null));
                command.ExecuteNonQuery();
                succeeded = true;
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
        /// Writes the version row. Its second value depends on the iTunes database version: below
        /// 40 gives 1, and 40 or above gives 2. For example, 35 gives 1 and 48 gives 2. The raw
        /// version is stored as well. A failure is logged with the exception message and returns
        /// false.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_VersionInfo()
        {
            bool succeeded = false;
            SQLiteCommand command = null;
            try
            {
                command = new SQLiteCommand();
                command.CommandText = StringLookup.p18xvyBBA(368122);
                command.Connection = this.Connection;
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368304), (object) 1));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368314), (object) ((((BaseDatabase) this.Device.ITunesDB).Version < 40) ? 1 : 2)));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368330), (object) ((BaseDatabase) this.Device.ITunesDB).Version));
                // These two parameters are added with only a type and no value, so they are
                // written as null.
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368346), DbType.AnsiString));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368378), DbType.AnsiString));
                command.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368408), (object) 2));
                command.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(368430) + exception.Message);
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
        /// Prepares the genre insert with two named parameters and no values yet. Insert_GenreMap
        /// sets them by name for each row, so the names it uses must match the ones added here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_GenreMap()
        {
            this.GenreCommand = new SQLiteCommand();
            this.GenreCommand.CommandText = StringLookup.p18xvyBBA(368472);
            this.GenreCommand.Connection = this.Connection;
            this.GenreCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368584)));
            this.GenreCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(368594)));
        }

        /// <summary>
        /// Inserts a genre row the first time a genre name appears and records its id in GenreIds
        /// for the item rows. The post-increment writes the same value that was stored in the
        /// table, then advances the counter: with NextGenreId at 5, the genre maps to 5, 5 is
        /// written, and the counter becomes 6.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_GenreMap(Track track)
        {
            bool succeeded = false;
            try
            {
                // An empty genre, or one that was already inserted, is skipped and returns false.
                // That false is normal and does not mean an error.
                if (string.IsNullOrEmpty(track.Genre) || this.GenreIds.ContainsKey(track.Genre))
                {
                    return succeeded;
                }
                // The id is recorded in GenreIds before the insert runs. If ExecuteNonQuery then
                // fails, the name still maps to that id and later items will reference it.
                this.GenreIds.Add(track.Genre, this.NextGenreId);
                this.GenreCommand.Parameters[StringLookup.p18xvyBBA(368610)].Value = this.NextGenreId++;
                this.GenreCommand.Parameters[StringLookup.p18xvyBBA(368620)].Value = track.Genre;
                this.GenreCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(368636) + exception.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the audio-format insert with thirteen parameters, one for each value set in
        /// Insert_AvformatInfo.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_AvformatInfo()
        {
            this.AvformatCommand = new SQLiteCommand();
            this.AvformatCommand.CommandText = StringLookup.p18xvyBBA(368672);
            this.AvformatCommand.Connection = this.Connection;
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369694)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369716)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369734)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369764)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369786)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369814)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369836)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369886)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369936)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(369986)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(370044)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(370094)));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(370134)));
        }

        /// <summary>
        /// Writes one format row per track, keyed by the track's DBId. Insert_Item calls it for
        /// every track. Unlike the lookup tables it does not deduplicate, because each track gets
        /// its own row. Bitrate, sample rate and fingerprint come from the track, and the other
        /// numeric fields are written as 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_AvformatInfo(Track track)
        {
            bool succeeded = false;
            try
            {
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370194)].Value = track.DBId;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370216)].Value = 0;
                // The format value is derived from the file extension of the track's path on the
                // device.
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370234)].Value = SharePodLib.Parsers.Helpers.GetAudioFormatCode(Path.GetExtension(track.FilePath));
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370264)].Value = track.Bitrate;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370286)].Value = track.SampleRate;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370314)].Value = 0;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370336)].Value = 0;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370386)].Value = 0;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370436)].Value = 0;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370486)].Value = 0;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370544)].Value = 0;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370594)].Value = track.FingerPrint;
                this.AvformatCommand.Parameters[StringLookup.p18xvyBBA(370634)].Value = 0;
                this.AvformatCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(370694) + exception.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the file-kind insert, with parameters for an id and the description text.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_LocalKindMap()
        {
            this.LocalKindCommand = new SQLiteCommand();
            this.LocalKindCommand.CommandText = StringLookup.p18xvyBBA(370738);
            this.LocalKindCommand.Connection = this.Connection;
            this.LocalKindCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(370862)));
            this.LocalKindCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(370872)));
        }

        /// <summary>
        /// Inserts a file-kind row the first time a description appears, using the same pattern and
        /// sequential ids as Insert_GenreMap. The id recorded in FileTypeIds is what
        /// Insert_Location later writes for every track with that description.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_LocalKindMap(Track track)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(track.FileTypeDescription) || this.FileTypeIds.ContainsKey(track.FileTypeDescription))
                {
                    return succeeded;
                }
                // As with genres, the id is written to the table before the insert. For example,
                // with NextFileTypeId at 2, the description maps to 2 and the counter becomes 3
                // even if the insert then fails.
                this.FileTypeIds.Add(track.FileTypeDescription, this.NextFileTypeId);
                this.LocalKindCommand.Parameters[StringLookup.p18xvyBBA(370886)].Value = this.NextFileTypeId++;
                this.LocalKindCommand.Parameters[StringLookup.p18xvyBBA(370896)].Value = track.FileTypeDescription;
                this.LocalKindCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(370910) + exception.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the artist insert with seven named parameters, filled per row by Insert_Artist.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_Artist()
        {
            this.ArtistCommand = new SQLiteCommand();
            this.ArtistCommand.CommandText = StringLookup.p18xvyBBA(370954);
            this.ArtistCommand.Connection = this.Connection;
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371328)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371340)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371354)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371388)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371428)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371442)));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371468)));
        }

        /// <summary>
        /// Inserts an artist row the first time an artist name appears and records its id in
        /// ArtistIds. Insert_Album and Insert_Item read that id as a foreign key, so the artist
        /// must be inserted before them for the same track.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_Artist(Track track)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(track.Artist) || this.ArtistIds.ContainsKey(track.Artist))
                {
                    return succeeded;
                }
                // Artist ids come from ArtworkHelper.CreatePid, not from NextArtistId, so they do
                // not follow a sequence.
                long key = ArtworkHelper.CreatePid();
                this.ArtistIds.Add(track.Artist, key);
                this.ArtistCommand.Parameters[StringLookup.p18xvyBBA(371492)].Value = key;
                // The artist row takes the media type of the first track that introduces the
                // artist; later tracks by the same artist do not change it.
                this.ArtistCommand.Parameters[StringLookup.p18xvyBBA(371504)].Value = (int) track.MediaType;
                this.ArtistCommand.Parameters[StringLookup.p18xvyBBA(371518)].Value = 0;
                this.ArtistCommand.Parameters[StringLookup.p18xvyBBA(371552)].Value = 0;
                this.ArtistCommand.Parameters[StringLookup.p18xvyBBA(371592)].Value = track.Artist;
                // The same artist text is passed to two parameters, and the sort key comes from
                // the sorted artist list. This needs BuildSortLists to have run first.
                this.ArtistCommand.Parameters[StringLookup.p18xvyBBA(371606)].Value = this.GetIndexKey(this.artistList, track.Artist);
                this.ArtistCommand.Parameters[StringLookup.p18xvyBBA(371632)].Value = track.Artist;
                this.ArtistCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(371656) + exception.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the composer insert with four named parameters: id, name, sort key and sort
        /// text.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_Composer()
        {
            this.ComposerCommand = new SQLiteCommand();
            this.ComposerCommand.CommandText = StringLookup.p18xvyBBA(371688);
            this.ComposerCommand.Connection = this.Connection;
            this.ComposerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371898)));
            this.ComposerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371910)));
            this.ComposerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371924)));
            this.ComposerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(371950)));
        }

        /// <summary>
        /// Inserts a composer row the first time a composer name appears. Its id comes from
        /// CreatePid and is recorded in ComposerIds for the item rows, and its sort key comes from
        /// composerList.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_Composer(Track track)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(track.Composer) || this.ComposerIds.ContainsKey(track.Composer))
                {
                    return succeeded;
                }
                long composerId = ArtworkHelper.CreatePid();
                this.ComposerIds.Add(track.Composer, composerId);
                this.ComposerCommand.Parameters[StringLookup.p18xvyBBA(371974)].Value = composerId;
                this.ComposerCommand.Parameters[StringLookup.p18xvyBBA(371986)].Value = track.Composer;
                this.ComposerCommand.Parameters[StringLookup.p18xvyBBA(372000)].Value = this.GetIndexKey(this.composerList, track.Composer);
                this.ComposerCommand.Parameters[StringLookup.p18xvyBBA(372026)].Value = track.Composer;
                this.ComposerCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(372050) + exception.Message);
            }
            return succeeded;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_Album()
        {
            this.AlbumCommand = new SQLiteCommand();
            this.AlbumCommand.CommandText = StringLookup.p18xvyBBA(372086);
            this.AlbumCommand.Connection = this.Connection;
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372664)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372676)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372690)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372724)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372762)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372788)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372816)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372830)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372856)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372894)));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(372916)));
        }

        /// <summary>
        /// Inserts an album row the first time an album name appears and records its CreatePid id
        /// in AlbumIds. The kind, artist id and other track-based values all come from the first
        /// track seen with this album. Later tracks of the same album are skipped by the
        /// ContainsKey check.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_Album(Track track)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(track.Album) || this.AlbumIds.ContainsKey(track.Album))
                {
                    return succeeded;
                }
                long key = ArtworkHelper.CreatePid();
                this.AlbumIds.Add(track.Album, key);
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(372948)].Value = key;
                // The album kind is derived from the media type of the track that introduces the
                // album.
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(372960)].Value = ArtworkHelper.GetAlbumKind(track.MediaType);
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(372974)].Value = 0;
                // This reads the artwork id chosen in BuildSortLists. The album is always present
                // in that table, because BuildSortLists adds every non-empty album.
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(373008)].Value = this.AlbumArtworkIds[track.Album];
                // The album's artist id comes from the first track that introduces the album. If
                // that track has no artist, the value is null.
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(373046)].Value = (track.Artist != null && this.ArtistIds.ContainsKey(track.Artist)) ? this.ArtistIds[track.Artist] : null;
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(373072)].Value = 0;
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(373100)].Value = track.Album;
                // The album's sort key is its position in the sorted album list times 100.
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(373114)].Value = this.GetIndexKey(this.albumList, track.Album);
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(373140)].Value = 0;
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(373178)].Value = null;
                this.AlbumCommand.Parameters[StringLookup.p18xvyBBA(373200)].Value = 0;
                this.AlbumCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(373232) + exception.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the video-details insert with twenty-three parameters, one for each value set
        /// in Insert_VideoInfo.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_VedioInfo()
        {
            this.VideoInfoCommand = new SQLiteCommand();
            this.VideoInfoCommand.CommandText = StringLookup.p18xvyBBA(373262);
            this.VideoInfoCommand.Connection = this.Connection;
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(374824)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(374846)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(374890)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(374922)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(374960)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375008)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375052)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375092)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375124)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375156)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375188)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375222)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375262)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375296)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375336)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375382)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375422)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375450)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375488)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375514)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375550)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375580)));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(375632)));
        }

        /// <summary>
        /// Writes a video-details row keyed by the track's DBId. Apart from that id, every value is
        /// fixed: one field is 1 and the rest are 0 or null. Insert_Item calls it only for the
        /// media types it lists.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_VideoInfo(Track track)
        {
            bool succeeded = false;
            try
            {
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375658)].Value = track.DBId;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375680)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375724)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375756)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375794)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375842)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375886)].Value = 1;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375926)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375958)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(375990)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376022)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376056)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376096)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376130)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376170)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376216)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376256)].Value = null;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376284)].Value = null;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376322)].Value = null;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376348)].Value = 0;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376384)].Value = null;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376414)].Value = null;
                this.VideoInfoCommand.Parameters[StringLookup.p18xvyBBA(376466)].Value = null;
                this.VideoInfoCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception exception)
            {
                Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(376492) + exception.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the playlist row insert with eleven named parameters, filled per playlist by
        /// Insert_Playlist.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_Container()
        {
            this.ContainerCommand = new SQLiteCommand();
            this.ContainerCommand.CommandText = StringLookup.p18xvyBBA(376530);
            this.ContainerCommand.Connection = this.Connection;
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377164)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377176)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377218)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377248)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377280)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377294)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377320)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377346)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377374)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377418)));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377442)));
        }

        /// <summary>
        /// Prepares the insert that links a track to a playlist, with parameters for track id,
        /// playlist id, position and one value that is always null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_ItemToContainer()
        {
            this.ItemToContainerCommand = new SQLiteCommand();
            this.ItemToContainerCommand.CommandText = StringLookup.p18xvyBBA(377478);
            this.ItemToContainerCommand.Connection = this.Connection;
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377782)));
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377804)));
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377836)));
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(377870)));
        }

        /// <summary>
        /// For each playlist, first writes one link row per track (track DBId, playlist id and
        /// position), then the playlist's own row. The links come first because the playlist row
        /// needs the media-type mask built while walking its tracks. Playlists are numbered 0, 1, 2
        /// and so on in enumeration order through the index parameter.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_Playlist(PlaylistList playlists)
        {
            bool succeeded = false;
            try
            {
                int index = 0;
                foreach (Playlist current in playlists)
                {
                    // Positions start at 1 and restart for each playlist. A playlist of three
                    // tracks gets positions 1, 2 and 3.
                    int position = 1;
                    int mediaTypes = 0;
                    foreach (Track track in current.Tracks)
                    {
                        // A failing link is logged and skipped, so one bad track does not stop the
                        // rest of the playlist from being written.
                        try
                        {
                            this.ItemToContainerCommand.Parameters[StringLookup.p18xvyBBA(377902)].Value = track.DBId;
                            this.ItemToContainerCommand.Parameters[StringLookup.p18xvyBBA(377924)].Value = current.GetId();
                            this.ItemToContainerCommand.Parameters[StringLookup.p18xvyBBA(377956)].Value = position;
                            this.ItemToContainerCommand.Parameters[StringLookup.p18xvyBBA(377990)].Value = null;
                            // The position and the media-type mask advance before the insert runs.
                            // A track whose insert fails still uses up a position number.
                            position++;
                            // The container's media-type value is the bitwise OR of all its
                            // tracks' media types. For example, tracks of types 1 and 2 give 3,
                            // and an empty playlist gives 0.
                            mediaTypes |= (int) track.MediaType;
                            this.ItemToContainerCommand.ExecuteNonQuery();
                        }
                        catch (Exception exception)
                        {
                            Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(378022) + exception.Message);
                        }
                    }
                    // The playlist row uses the playlist's own id, the same value written into
                    // each of its link rows above.
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378072)].Value = current.GetId();
                    // This flag is 1 only for podcast playlists. The later flag also includes the
                    // master playlist.
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378084)].Value = !current.IsPodcastPlaylist ? 0 : 1;
                    // The creation and modification times are both set to the current time at the
                    // moment the file is built, converted with ConvertToPhoneTime.
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378126)].Value = Welmero.CoreFoundation.Common.ConvertToPhoneTime(DateTime.Now);
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378156)].Value = Welmero.CoreFoundation.Common.ConvertToPhoneTime(DateTime.Now);
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378188)].Value = current.Name;
                    // The post-increment writes the current index and then advances it, so the
                    // first playlist gets 0.
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378202)].Value = index++;
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378228)].Value = 0;
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378254)].Value = mediaTypes;
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378282)].Value = 0;
                    // This flag is set for podcast playlists and for the master playlist, and
                    // cleared for all others.
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378326)].Value = (current.IsPodcastPlaylist || current.IsMaster) ? 1 : 0;
                    this.ContainerCommand.Parameters[StringLookup.p18xvyBBA(378350)].Value = 0;
                    this.ContainerCommand.ExecuteNonQuery();
                }
                // The method returns true once every playlist has been visited, even if some
                // individual item links failed. Only an exception outside the per-track try makes
                // it return false.
                succeeded = true;
            }
            catch (Exception exception2)
            {
                Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(378386) + exception2.Message);
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the item insert with forty-seven named parameters, filled per track by
        /// Insert_Item.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitCommand_Item()
        {
            this.ItemCommand = new SQLiteCommand();
            this.ItemCommand.CommandText = StringLookup.p18xvyBBA(378424);
            this.ItemCommand.Connection = this.Connection;
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381026)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381038)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381064)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381096)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381110)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381144)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381184)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381230)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381264)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381302)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381334)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381364)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381396)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381438)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381468)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381496)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381524)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381550)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381562)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381598)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381622)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381666)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381688)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381712)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381738)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381768)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381784)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381802)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381818)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381848)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381870)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381896)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381924)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381950)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(381990)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382022)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382050)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382080)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382108)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382136)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382170)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382212)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382260)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382300)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382320)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382342)));
            this.ItemCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(382370)));
        }

        /// <summary>
        /// Writes everything for each track in turn: the lookup rows, the format row, the video row
        /// where it applies, then the item row. Each lookup insert catches and logs its own errors,
        /// so one failing table does not stop the item row from being attempted.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_Item(TrackList tracks)
        {
            bool succeeded = false;
            foreach (Track current in tracks)
            {
                // The lookup rows are inserted before the item row so that the id tables already
                // hold this track's genre, album, artist and composer when the foreign keys below
                // are read. Artist must come before album because the album row reads ArtistIds.
                this.Insert_LocalKindMap(current);
                this.Insert_GenreMap(current);
                this.Insert_Composer(current);
                this.Insert_Artist(current);
                this.Insert_Album(current);
                this.Insert_AvformatInfo(current);
                // A video-details row is written only for these media types. Audiobooks are
                // included in the list.
                if ((current.MediaType == MediaType.Video) || (current.MediaType == MediaType.MusicVideo) || (current.MediaType == MediaType.VideoPodcast) || (current.MediaType == MediaType.iTunesU) || (current.MediaType == MediaType.TVShow) || (current.MediaType == MediaType.AudioBook))
                {
                    this.Insert_VideoInfo(current);
                }
                try
                {
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382408)].Value = current.DBId;
                    // The media type is stored as its integer value, the same value that is OR-ed
                    // into the playlist mask.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382420)].Value = (int) current.MediaType;
                    // The item's time value is the current time at build, not a value taken from
                    // the track.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382446)].Value = (long) SharePodLib.Parsers.Helpers.GetTimeStampFromDate(DateTime.Now);
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382478)].Value = current.Year;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382492)].Value = 0;
                    // Both booleans are stored as 1 for true and 0 for false.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382526)].Value = !current.RememberPlaybackPosition ? 0 : 1;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382566)].Value = !current.SkipWhenShuffling ? 0 : 1;
                    // The artwork flag is 1 when the track has artwork and 2 when it does not.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382612)].Value = (current.Artwork == null) ? 2 : 1;
                    // The raw artwork link value is written as it is. The flag above only
                    // separates a track with artwork from one without.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382646)].Value = current.ArtworkIdLink;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382684)].Value = 0f;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382716)].Value = 0f;
                    // Length is stored in milliseconds.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382746)].Value = current.Length.MilliSeconds;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382778)].Value = null;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382820)].Value = current.TrackNumber;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382850)].Value = current.TrackCount;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382878)].Value = current.DiscNumber;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382906)].Value = current.DiscCount;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382932)].Value = current.BPM;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382944)].Value = current.VolumeAdjustment;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(382980)].Value = null;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383004)].Value = null;
                    // Each foreign key is null when the track's value was never inserted, which is
                    // the case for an empty genre, album, artist or composer.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383048)].Value = (current.Genre != null && this.GenreIds.ContainsKey(current.Genre)) ? this.GenreIds[current.Genre] : null;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383070)].Value = (current.Album != null && this.AlbumIds.ContainsKey(current.Album)) ? this.AlbumIds[current.Album] : null;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383094)].Value = (current.Artist != null && this.ArtistIds.ContainsKey(current.Artist)) ? this.ArtistIds[current.Artist] : null;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383120)].Value = (current.Composer != null && this.ComposerIds.ContainsKey(current.Composer)) ? this.ComposerIds[current.Composer] : null;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383150)].Value = current.Title;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383166)].Value = current.Artist;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383184)].Value = current.Album;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383200)].Value = current.AlbumArtist;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383230)].Value = current.Composer;
                    // Title, artist, album, album artist and composer are each written twice: once
                    // for display and once for sorting, both with the same raw text.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383252)].Value = current.Title;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383278)].Value = current.Artist;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383306)].Value = current.Album;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383332)].Value = current.AlbumArtist;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383372)].Value = current.Composer;
                    // These sort keys come from the lists built by BuildSortLists. An empty or
                    // missing value gets the default key of 100.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383404)].Value = this.GetIndexKey(this.titleList, current.Title);
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383432)].Value = this.GetIndexKey(this.artistList, current.Artist);
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383462)].Value = this.GetIndexKey(this.albumList, current.Album);
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383490)].Value = this.GetIndexKey(this.genreList, current.Genre);
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383518)].Value = this.GetIndexKey(this.composerList, current.Composer);
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383552)].Value = this.GetIndexKey(this.albumArtistList, current.AlbumArtist);
                    // This parameter copies whatever value another parameter currently holds. It
                    // is not taken from the track directly.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383594)].Value = this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383642)].Value;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383684)].Value = null;
                    // The comment text is passed through unchanged, and null stays null.
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383724)].Value = current.Comment;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383744)].Value = null;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383766)].Value = null;
                    this.ItemCommand.Parameters[StringLookup.p18xvyBBA(383794)].Value = null;
                    this.ItemCommand.ExecuteNonQuery();
                    // The result reports only whether the last successful item insert happened. It
                    // is true if at least one item was written, and failures of other items are
                    // only logged.
                    succeeded = true;
                }
                catch (Exception exception)
                {
                    Welmero.CoreFoundation.Common.Log(StringLookup.p18xvyBBA(383832) + exception.Message);
                }
            }
            return succeeded;
        }

        /// <summary>
        /// Builds the library database from the device's tracks and playlists and queues it for
        /// upload. Each call uses a new temporary file and new id tables. Its commands are disposed
        /// and its connection closed before it returns. The insert methods catch and log their own
        /// errors, so a bad row does not stop the build.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void Create_Library()
        {
            // A new temporary path is requested for each build, so a second run writes a separate
            // file.
            this.TempDatabasePath = this.Device.CreateTempPath();
            this.Connection = Welmero.CoreFoundation.SQLiteClass.CreateConnectionFromFile(this.TempDatabasePath);
            try
            {
                // Schema errors are ignored, so building continues even if table creation fails.
                // The inserts that follow would then fail one by one and be logged.
                Welmero.CoreFoundation.SQLiteClass.ExecuteNoneQuery(this.librarySchema, this.Connection);
            }
            catch
            {
            }
            // The id tables are created fresh on each run, so ids from a previous build are never
            // reused.
            this.GenreIds = new Hashtable();
            this.AlbumIds = new Hashtable();
            this.ArtistIds = new Hashtable();
            this.ComposerIds = new Hashtable();
            this.FileTypeIds = new Hashtable();
            this.AlbumArtworkIds = new Hashtable();
            // All ten commands must be prepared before the inserts start, because the insert
            // methods use the command fields without checking them.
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
            // All inserts share one transaction, which avoids a separate disk commit for every
            // row. The prepared commands are reused for every row and only their parameter values
            // change.
            SQLiteTransaction transaction = this.Connection.BeginTransaction();
            // The header and version rows are written first and only once per build.
            this.Insert_DbInfo();
            this.Insert_VersionInfo();
            // The sort lists must be built before any insert, because the artist, composer, album
            // and item inserts read sort keys and album artwork ids from them.
            this.BuildSortLists(this.Device.Tracks);
            // Insert_Item must run before Insert_Playlist only for the order of the rows in the
            // file. The link rows use track DBIds and playlist ids directly, not the id tables.
            this.Insert_Item(this.Device.Tracks);
            this.Insert_Playlist((PlaylistList) this.Device.Playlists);
            // Commit writes all rows together. If an exception escaped before this point, the rows
            // would not be committed.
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
            // The connection is closed before the path is queued, so the file is released and
            // complete when it is read for upload.
            this.Connection.Close();
            // The temporary file is queued under its device-side name. Writing to the same key
            // again replaces any earlier entry for that path.
            this.Device.DicUploadFiles[((Welmero.Device.iPhonePath) this.Device.FileSystem.iPath).iTunesControlFolder + StringLookup.p18xvyBBA(383860)] = this.TempDatabasePath;
        }

        /// <summary>
        /// Prepares the base-location insert on the locations connection, with an id and a path
        /// parameter.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitLocations_BaseLocation()
        {
            this.BaseLocationCommand = new SQLiteCommand();
            this.BaseLocationCommand.CommandText = StringLookup.p18xvyBBA(383944);
            this.BaseLocationCommand.Connection = this.LocationConnection;
            this.BaseLocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384060)));
            this.BaseLocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384070)));
        }

        /// <summary>
        /// Inserts a base directory the first time its path appears and records its id in
        /// LocationIds. Ids come from NextLocationId: with the counter at 3, the path maps to 3 and
        /// the counter becomes 4. Any exception is swallowed and returns false without logging.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_BaseLocation(string path)
        {
            bool succeeded = false;
            try
            {
                if (string.IsNullOrEmpty(path) || this.LocationIds.ContainsKey(path))
                {
                    return succeeded;
                }
                this.LocationIds.Add(path, this.NextLocationId);
                this.BaseLocationCommand.Parameters[StringLookup.p18xvyBBA(384084)].Value = this.NextLocationId++;
                this.BaseLocationCommand.Parameters[StringLookup.p18xvyBBA(384094)].Value = path;
                this.BaseLocationCommand.ExecuteNonQuery();
                succeeded = true;
            }
            catch (Exception)
            {
            }
            return succeeded;
        }

        /// <summary>
        /// Prepares the location insert with nine named parameters, one for each value set per
        /// track in Insert_Location.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void InitLocations_Location()
        {
            this.LocationCommand = new SQLiteCommand();
            this.LocationCommand.CommandText = StringLookup.p18xvyBBA(384108);
            this.LocationCommand.Connection = this.LocationConnection;
            this.LocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384596)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384618)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384636)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384674)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384706)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384728)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384752)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384772)));
            this.LocationCommand.Parameters.Add(new SQLiteParameter(StringLookup.p18xvyBBA(384802)));
        }

        /// <summary>
        /// Writes one location row per track, linking its DBId to a base directory id and the rest
        /// of its path. Missing base directories are inserted on the way. The result starts true
        /// and becomes false at the first failing track, but later tracks are still processed. An
        /// empty list returns true.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool Insert_Location(TrackList tracks)
        {
            bool succeeded = true;
            foreach (Track track in tracks)
            {
                try
                {
                    // The search for the separator starts at index 1, so the leading character is
                    // skipped. The base path is the text between index 1 and that separator, and
                    // the rest of the path from the separator onward becomes the file part. For
                    // example, if the separator is found at index 4, the base path is characters 1
                    // to 3. If no separator is found, IndexOf returns -1, Substring throws, and
                    // the track is skipped.
                    int separatorIndex = track.FilePath.IndexOf(StringLookup.p18xvyBBA(384826), 1);
                    string basePath = track.FilePath.Substring(1, separatorIndex - 1);
                    // Only a base path that is not yet known is inserted, so tracks in the same
                    // directory share one base row and one id.
                    if (!this.LocationIds.ContainsKey(basePath))
                    {
                        this.Insert_BaseLocation(basePath);
                    }
                    this.LocationCommand.Parameters[StringLookup.p18xvyBBA(384832)].Value = track.DBId;
                    this.LocationCommand.Parameters[StringLookup.p18xvyBBA(384854)].Value = 0;
                    // The base id comes from LocationIds, which Insert_BaseLocation has just
                    // filled for a new path.
                    this.LocationCommand.Parameters[StringLookup.p18xvyBBA(384872)].Value = this.LocationIds[basePath];
                    this.LocationCommand.Parameters[StringLookup.p18xvyBBA(384910)].Value = 1179208773;
                    // The file part starts at the separator itself, so the separator is kept at
                    // the front of the stored value.
                    this.LocationCommand.Parameters[StringLookup.p18xvyBBA(384942)].Value = track.FilePath.Substring(separatorIndex);
                    // The file-type code comes from the extension of the track's path on the PC,
                    // while the format row used the extension of the device path.
                    this.LocationCommand.Parameters[StringLookup.p18xvyBBA(384964)].Value = (long) SharePodLib.Parsers.Helpers.GetFileTypeCode(Path.GetExtension(track.FilePathOnPC));
                    // The file-type id is the one assigned in Create_Library. A track whose
                    // description was empty has no entry here and gets null.
                    this.LocationCommand.Parameters[StringLookup.p18xvyBBA(384988)].Value = (track.FileTypeDescription != null) ? this.FileTypeIds[track.FileTypeDescription] : null;
                    // The last-modified time is written as the track's raw timestamp, cast to
                    // long.
                    this.LocationCommand.Parameters[StringLookup.p18xvyBBA(385008)].Value = (long) track.DateLastModified.TimeStamp;
                    // The size is written as the byte count from the track's size object.
                    this.LocationCommand.Parameters[StringLookup.p18xvyBBA(385038)].Value = ((IPodTrackSize) track.FileSize).ByteCount;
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
        /// Builds the locations database the same way Create_Library builds the library: new
        /// temporary file, schema batch, prepared commands, one transaction, then dispose, close
        /// and queue. It reads FileTypeIds, so it expects Create_Library to have run earlier on
        /// this instance.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public virtual void Create_Locations()
        {
            this.LocationsDatabasePath = this.Device.CreateTempPath();
            this.LocationConnection = Welmero.CoreFoundation.SQLiteClass.CreateConnectionFromFile(this.LocationsDatabasePath);
            try
            {
                Welmero.CoreFoundation.SQLiteClass.ExecuteNoneQuery(this.locationsSchema, this.LocationConnection);
            }
            catch
            {
            }
            this.InitLocations_BaseLocation();
            this.InitLocations_Location();
            // All location rows, including any base rows added along the way, are written inside
            // this one transaction.
            SQLiteTransaction transaction = this.LocationConnection.BeginTransaction();
            this.Insert_Location(this.Device.Tracks);
            transaction.Commit();
            this.BaseLocationCommand.Dispose();
            this.LocationCommand.Dispose();
            this.LocationConnection.Close();
            // The locations file is queued under its own device-side name, separate from the
            // library file's entry.
            this.Device.DicUploadFiles[((Welmero.Device.iPhonePath) this.Device.FileSystem.iPath).iTunesControlFolder + StringLookup.p18xvyBBA(385062)] = this.LocationsDatabasePath;
        }

        /// <summary>
        /// Only clears the id tables. The connections and commands are already closed and disposed
        /// by Create_Library and Create_Locations. If Create_Library never ran, the tables are
        /// null: the first Clear throws, and the catch swallows the error so Dispose still
        /// completes.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Dispose()
        {
            try
            {
                this.GenreIds.Clear();
                this.AlbumIds.Clear();
                this.ArtistIds.Clear();
                this.ComposerIds.Clear();
                this.FileTypeIds.Clear();
                this.AlbumArtworkIds.Clear();
            }
            catch
            {
            }
            // SuppressFinalize is called even when clearing failed, so the object is never queued
            // for finalization after Dispose.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// A predicate holder for List.FindIndex that compares each entry to text by exact,
        /// case-sensitive equality.
        /// </summary>
        private sealed class TextMatcher
        {
            /// <summary>
            /// Set by GetIndexKey before FindIndex runs, and read by Matches for each list entry.
            /// </summary>
            public string text;

            [MethodImpl(MethodImplOptions.NoInlining)]
            public bool Matches(string strText)
            {
                return strText == this.text;
            }
        }
    }
}
