namespace SharePodLib.Parsers
{
    /// <summary>A database file of the device, with the format version it was written in.</summary>
    public abstract class BaseDatabase
    {
        public abstract int Version { get; }
    }
}
