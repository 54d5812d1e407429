namespace TrackIndexing
{
    /// <summary>Order an index record of a playlist keeps its tracks in.</summary>
    internal enum SortKind
    {
        Title = 3,
        Album = 4,
        Artist = 5,
        Genre = 7,
    }
}
