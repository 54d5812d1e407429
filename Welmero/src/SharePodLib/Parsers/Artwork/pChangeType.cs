namespace SharePodLib.Parsers.Artwork
{
    /// <summary>
    /// Implicit values run 0 to 3. Inserting a member shifts every later value.
    /// </summary>
    public enum pChangeType
    {
        None,
        Add,
        Mod,
        Del,
        // The names the photo screens use for the same changes.
        R_NONE = None,
        R_ADD = Add,
        Copy = Add,
        R_UPDATE = Mod,
        R_DECREASE = Del,
        Delete = Del,
        @New = Add,
    }
}
