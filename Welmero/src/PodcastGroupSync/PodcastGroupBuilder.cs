/*
 * Files each podcast track under a group item whose title equals the track's album, and creates
 * that group at the top of the playlist when none matches. The builder keeps one target playlist
 * and the device whose id counter supplies fresh ids. A child points to its group by storing the
 * group's GroupId in PodcastGroupParentId. SyncPodcastGroups first files every track of a source
 * playlist, then removes items whose tracks the source lacks, together with any group left with no
 * children. The static helpers at the end only cast their arguments and forward to the playlist,
 * item or device.
 */
using System;
using System.Collections;
using System.Collections.Generic;

using IPodTrackExport;
using SharePodLib;
using SharePodLib.Parsers.iTunesDB;

namespace PodcastGroupSync;

internal partial class PodcastGroupBuilder
{
	/// <summary>
	/// Target playlist; all lookups, inserts and removals act on it.
	/// </summary>
	private Playlist podcastPlaylist;

	/// <summary>
	/// Device whose id counter gives each new group and filed item its GroupId.
	/// </summary>
	private IPod device;

	/// <summary>
	/// Marks the given playlist as a podcast playlist before any items are filed into it.
	/// </summary>
	public PodcastGroupBuilder(IPod iPod, Playlist playlist)
	{
		Bootstrap.Initializer.Run();
		InitializeBuilder(this);
		device = iPod;
		podcastPlaylist = playlist;
		SetIsPodcastPlaylist(podcastPlaylist, value: true);
	}

	public void AddTrack(Track track)
	{
		if (!AppResources.StringTable.hCPoKFKsC(1824))
		{
			return;
		}
		PlaylistItem playlistItem = null;
		foreach (PlaylistItem item in podcastPlaylist.GetItems())
		{
			if (GetItemTrack(item) == (object)track)
			{
				playlistItem = item;
				break;
			}
		}
		// A nonzero PodcastGroupParentId means the track is already filed under a group, so it is left as is.
		if (playlistItem != null && playlistItem.PodcastGroupParentId != 0)
		{
			return;
		}
		// The group is looked up or created before a new item exists, so a track's first filing
		// may also add its group at index 0.
		PlaylistItem groupItem = FindOrCreateGroup(track.Album);
		if (playlistItem == null)
		{
			playlistItem = new PlaylistItem();
			SetItemTrack(playlistItem, track);
			podcastPlaylist.InsertItem(playlistItem, -1);
		}
		playlistItem.PodcastGroupParentId = GetItemGroupId(groupItem);
		// A fresh counter value is taken each time, so an existing item that had no parent also
		// gets a new GroupId here.
		playlistItem.GroupId = ((TrackFileHelper)GetIdCounter(device)).NextOtherCounter();
	}

	/// <summary>
	/// Removes the item, then removes the group it pointed to if no remaining item still names that
	/// group as its parent.
	/// </summary>
	public void AttachToParentGroup(PlaylistItem item)
	{
		RemoveItem(podcastPlaylist, item);
		PlaylistItem playlistItem = FindByGroupId(item.PodcastGroupParentId);
		if (playlistItem != null && !HasChildren(playlistItem))
		{
			RemoveItem(podcastPlaylist, playlistItem);
		}
	}

	private PlaylistItem FindOrCreateGroup(string album)
	{
		foreach (PlaylistItem item in podcastPlaylist.GetItems())
		{
			if (!IsPodcastGroupItem(item))
			{
				continue;
			}
			// String equality here is ordinal and case-sensitive, so albums that differ only in
			// letter case get separate groups.
			if (TitlesEqual(item.PodcastGroupTitle, album))
			{
				return item;
			}
		}
		return CreateGroup(album);
	}

	private PlaylistItem CreateGroup(string album)
	{
		PlaylistItem playlistItem = new PlaylistItem();
		SetGroupTitle(playlistItem, album);
		playlistItem.IsPodcastGroup = true;
		SetParentGroupId(playlistItem, 0);
		SetGroupId(playlistItem, device.GetIdCounter().NextOtherCounter());
		// Position 0 puts each new group ahead of the items already in the playlist.
		InsertItem(podcastPlaylist, playlistItem, 0);
		return playlistItem;
	}

	private bool HasChildren(PlaylistItem item)
	{
		foreach (PlaylistItem item2 in podcastPlaylist.GetItems())
		{
			// Children are matched by the group's GroupId, not by title.
			if (item2.PodcastGroupParentId == GetItemGroupId(item))
			{
				return true;
			}
		}
		return false;
	}

	/// <summary>
	/// Returns the first item with the given GroupId, or null if none has it.
	/// </summary>
	private PlaylistItem FindByGroupId(int groupId)
	{
		foreach (PlaylistItem item in podcastPlaylist.GetItems())
		{
			if (item.GroupId == groupId)
			{
				return item;
			}
		}
		return null;
	}

	internal void SyncPodcastGroups(Playlist source)
	{
		if (AppResources.StringTable.hCPoKFKsC(1828))
		{
			return;
		}
		// Pass one files every non-null track of the source into a group.
		for (int i = 0; i < GetItemCount(source); i++)
		{
			if (GetItemAt(source, i) != null)
			{
				AddTrack(source[i]);
			}
		}
		// Pass two scans from the end, so removals do not shift the items still to be checked.
		int index = GetItemCount(podcastPlaylist) - 1;
		while (index >= 0)
		{
			if (GetItemCount(podcastPlaylist) == 0)
			{
				return;
			}
			// Group items are skipped; they are only removed once their last child goes.
			if (!podcastPlaylist.GetItemAt(index).IsPodcastGroup && !PlaylistContainsTrack(source, GetItemAt(podcastPlaylist, index)))
			{
				AttachToParentGroup((PlaylistItem)GetPlaylistItemAt(podcastPlaylist, index));
				// Removal can take out two items, so the index restarts at the count and the
				// decrement below resumes the scan from the new last item.
				index = GetItemCount(podcastPlaylist);
			}
			index--;
		}
	}

	internal static void SetIsPodcastPlaylist(object playlist, bool value)
	{
		((Playlist)playlist).IsPodcastPlaylist = value;
	}

	internal static object GetItemTrack(object item)
	{
		return ((PlaylistItem)item).Track;
	}

	internal static bool MoveNextItem(object enumerator)
	{
		return ((IEnumerator)enumerator).MoveNext();
	}

	internal static void DisposeEnumerator(object enumerator)
	{
		((IDisposable)enumerator).Dispose();
	}

	internal static void SetItemTrack(object item, object track)
	{
		((PlaylistItem)item).Track = (Track)track;
	}

	internal static int GetItemGroupId(object item)
	{
		return ((PlaylistItem)item).GroupId;
	}

	internal static object GetIdCounter(object iPod)
	{
		return ((IPod)iPod).GetIdCounter();
	}

	internal static void RemoveItem(object playlist, object item)
	{
		((Playlist)playlist).RemoveItem((PlaylistItem)item);
	}

	internal static bool IsPodcastGroupItem(object item)
	{
		return ((PlaylistItem)item).IsPodcastGroup;
	}

	internal static bool TitlesEqual(object first, object second)
	{
		return (string)first == (string)second;
	}

	internal static void SetGroupTitle(object item, object title)
	{
		((PlaylistItem)item).PodcastGroupTitle = (string)title;
	}

	internal static void SetParentGroupId(object item, int value)
	{
		((PlaylistItem)item).PodcastGroupParentId = value;
	}

	internal static void SetGroupId(object item, int value)
	{
		((PlaylistItem)item).GroupId = value;
	}

	internal static void InsertItem(object playlist, object item, int position)
	{
		((Playlist)playlist).InsertItem((PlaylistItem)item, position);
	}

	internal static object GetItemAt(object playlist, int index)
	{
		return ((Playlist)playlist)[index];
	}

	internal static int GetItemCount(object playlist)
	{
		return ((Playlist)playlist).GetItemCount();
	}

	internal static bool PlaylistContainsTrack(object playlist, object track)
	{
		return ((Playlist)playlist).ContainsTrack((Track)track);
	}

	internal static object GetPlaylistItemAt(object playlist, int index)
	{
		return ((Playlist)playlist).GetItemAt(index);
	}
}
