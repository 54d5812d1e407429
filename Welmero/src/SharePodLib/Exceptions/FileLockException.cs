namespace SharePodLib.Exceptions
{
    /// <summary>
    /// Adds no members; its type alone marks a locked-file failure for callers.
    /// </summary>
    public partial class FileLockException : BaseSharePodLibException
    {
    }
}
