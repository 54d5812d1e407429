/*
 * Reads, writes and sizes a playlist block. The base element reads its own fields first, then a
 * fresh playlist list reads from the same reader position, so the list's data must directly
 * follow. Writing goes only through the list, and the size adds a header size to the list size.
 * The static helpers take plain objects and cast them, so an argument of the wrong type throws
 * InvalidCastException.
 */
using System.IO;
using SharePodLib.Parsers;

namespace ITunesDb.Playlists
{
    class PlaylistElement : SharePodLib.Parsers.BaseDatabaseElement
    {
        private Database.Elements.DatabaseHeaderElement m_headerElement;
        private SharePodLib.Parsers.iTunesDB.PlaylistList m_playlistList;
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(SharePodLib.IPod cPod, BinaryReader cFile)
        {
            // The base part is read first so the reader has moved past it before the list starts
            // reading.
            base.Read(cPod, cFile);
            // Each Read replaces the list, so reading twice drops the first list.
            m_playlistList = new SharePodLib.Parsers.iTunesDB.PlaylistList();
            PlaylistElement.ReadBaseElement(m_playlistList, cPod, cFile);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter cFile)
        {
            // Only the playlist list is written here; nothing from the base element goes out
            // through this method.
            PlaylistElement.WriteBaseElement(m_playlistList, cFile);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int GetSize()
        {
            // With a header size of 92 and a list size of 500, this returns 592.
            return PlaylistElement.GetHeaderSize(m_headerElement) + m_playlistList.GetSize();
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal SharePodLib.Parsers.iTunesDB.PlaylistList GetPlaylists()
        {
            // Returns the stored list itself, which is null until Read has run.
            return this.m_playlistList;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void ReadBaseElement(object element, object pod, object reader)
        {
            ((SharePodLib.Parsers.BaseDatabaseElement)element).Read((SharePodLib.IPod)pod, (System.IO.BinaryReader)reader);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void WriteBaseElement(object element, object writer)
        {
            ((SharePodLib.Parsers.BaseDatabaseElement)element).Write((System.IO.BinaryWriter)writer);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static int GetHeaderSize(object header)
        {
            // A null header fails on the call with NullReferenceException.
            return ((Database.Elements.DatabaseHeaderElement)header).HeaderSize();
        }
    }
}
