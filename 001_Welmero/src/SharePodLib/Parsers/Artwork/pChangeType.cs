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
    }
}
