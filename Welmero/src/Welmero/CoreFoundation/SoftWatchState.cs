namespace Welmero.CoreFoundation
{
    /// <summary>
    /// How a local package came into the list: found in the watched folders, or added by the
    /// user.
    /// </summary>
    public enum SoftWatchState
    {
        Normal = 0,
        UserAdd = 1,
        /// <summary>The file is gone; the package is no longer listed.</summary>
        Uninstalled = 100,
        /// <summary>The user took the package off the list; reading its folder again leaves it out.</summary>
        UserRemove = 101
    }
}
