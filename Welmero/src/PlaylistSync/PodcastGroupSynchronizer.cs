/*
 * Files the tracks of a podcast playlist under group header items, one per album title, and
 * removes items whose tracks the source playlist no longer holds. SyncPlaylistTracks drives the
 * work. It first files each source track under a group, creating a header at the front of the
 * playlist when none carries that album title. It then walks the playlist backwards, removing
 * unmatched items and dropping any header left with no items under it. Items point to their header
 * by storing the header's GroupId in PodcastGroupParentId, while headers keep 0 there. Every
 * lookup is a linear scan of the playlist.
 */
namespace PlaylistSync
{
    internal class PodcastGroupSynchronizer
    {
        private SharePodLib.Parsers.iTunesDB.Playlist playlist;
        private SharePodLib.IPod iPod;

        /// <summary>
        /// Keeps the podcast groups of a podcast playlist: episodes are filed under a group per
        /// album.
        /// </summary>
        public PodcastGroupSynchronizer(SharePodLib.IPod iPod, SharePodLib.Parsers.iTunesDB.Playlist playlist)
        {
            this.iPod = iPod;
            this.playlist = playlist;
            // The flag is set as soon as the synchronizer is built, before any group is added.
            this.playlist.IsPodcastPlaylist = true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void AssignTrackToPodcastGroup(SharePodLib.Parsers.iTunesDB.Track track)
        {
            SharePodLib.Parsers.iTunesDB.PlaylistItem item = null;
            // Matches by reference, and the first match wins, so only the first item of a track
            // listed twice is considered.
            foreach (SharePodLib.Parsers.iTunesDB.PlaylistItem candidate in playlist.GetItems())
            {
                if (candidate.Track == track)
                {
                    item = candidate;
                    break;
                }
            }

            // A nonzero PodcastGroupParentId means the item is already filed, so it is left where
            // it is. Zero means it is not filed yet.
            if (item != null && item.PodcastGroupParentId != 0)
            {
                return;
            }

            // The group is resolved before the item is created, so a new track's header is already
            // in the playlist when its item is inserted.
            var group = FindOrCreatePodcastGroup(track.Album);
            if (item == null)
            {
                item = new SharePodLib.Parsers.iTunesDB.PlaylistItem();
                item.Track = track;
                // Items are inserted with position -1, whereas headers use position 0.
                playlist.InsertItem(item, -1);
            }

            item.PodcastGroupParentId = group.GroupId;
            // The item's own id comes from the same counter call that numbers headers.
            item.GroupId = iPod.GetIdCounter().NextArtworkId();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void EnsureItemInPlaylist(SharePodLib.Parsers.iTunesDB.PlaylistItem item)
        {
            // The item is removed before the child check, so it no longer counts as a child of its
            // header.
            playlist.RemoveItem(item);

            // When no item carries the parent id, only the item itself is removed.
            var group = FindItemByGroupId(item.PodcastGroupParentId);
            if (group == null)
                return;

            if (HasChildItems(group))
                return;

            playlist.RemoveItem(group);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private SharePodLib.Parsers.iTunesDB.PlaylistItem FindOrCreatePodcastGroup(string title)
        {
            foreach (SharePodLib.Parsers.iTunesDB.PlaylistItem item in playlist.GetItems())
            {
                if (!item.IsPodcastGroup) continue;

                // Titles are compared as strings with ==, which is case-sensitive, and a null
                // album matches a header whose title is null.
                if ((string)item.PodcastGroupTitle == title)
                    return item;
            }

            return CreatePodcastGroup(title);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private SharePodLib.Parsers.iTunesDB.PlaylistItem CreatePodcastGroup(string title)
        {
            SharePodLib.Parsers.iTunesDB.PlaylistItem group;
            group = new SharePodLib.Parsers.iTunesDB.PlaylistItem();
            group.PodcastGroupTitle = title;
            group.IsPodcastGroup = true;
            group.PodcastGroupParentId = 0;
            group.GroupId = iPod.GetIdCounter().NextArtworkId();
            playlist.InsertItem(group, 0);
            return group;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private bool HasChildItems(SharePodLib.Parsers.iTunesDB.PlaylistItem group)
        {
            foreach (SharePodLib.Parsers.iTunesDB.PlaylistItem item in playlist.GetItems())
            {
                if (item.PodcastGroupParentId == group.GroupId)
                    return true;
            }

            return false;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private SharePodLib.Parsers.iTunesDB.PlaylistItem FindItemByGroupId(int groupId)
        {
            foreach (SharePodLib.Parsers.iTunesDB.PlaylistItem item in playlist.GetItems())
            {
                if (item.GroupId == groupId)
                    return item;
            }

            return null;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal void SyncPlaylistTracks(SharePodLib.Parsers.iTunesDB.Playlist source)
        {
            // First pass: null source entries are skipped, and items that are already filed stay
            // where they are.
            for (var index = 0; index < source.GetItemCount(); index++)
            {
                if (source[index] == null) continue;
                AssignTrackToPodcastGroup((SharePodLib.Parsers.iTunesDB.Track)source[index]);
            }

            // Second pass: after each removal the index is set to the new count, and the loop's
            // decrement turns it into the last index. For example, 5 items become 3 when one item
            // and its emptied header go, so the index becomes 3 and then 2, and the scan restarts
            // from the end.
            for (var index = playlist.GetItemCount() - 1; index >= 0; index--)
            {
                // Stops as soon as the playlist is empty.
                if (playlist.GetItemCount() == 0) return;

                SharePodLib.Parsers.iTunesDB.PlaylistItem item = playlist.GetItemAt(index);
                // Headers are never removed here; they go only through the child check after their
                // last item is removed.
                if (item.IsPodcastGroup || source.ContainsTrack(playlist[index])) continue;

                EnsureItemInPlaylist(item);
                index = playlist.GetItemCount();
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void Initialize()
        {
            // Forwards to StartupHelper.Initialize.
            App.Startup.StartupHelper.Initialize();
        }
    }
}
