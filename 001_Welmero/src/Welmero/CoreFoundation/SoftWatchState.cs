namespace Welmero.CoreFoundation
{
    /// <summary>
    /// How a local package came into the list: found in the watched folders, or added by the
    /// user.
    /// </summary>
    public enum SoftWatchState
    {
        Normal = 0,
        UserAdd = 1
    }
}
