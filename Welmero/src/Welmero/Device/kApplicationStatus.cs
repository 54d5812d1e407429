namespace Welmero.Device
{
    /// <summary>
    /// Where a talk with the installation service stands.
    /// </summary>
    public enum kApplicationStatus
    {
        kApplicationStatusWaiting = 0,
        kApplicationStatusArchiving = 1,
        Archiving = kApplicationStatusArchiving,
        kApplicationStatusUnInstalling = 2,
        kApplicationStatusRestoring = 3,
        kApplicationStatusRemovingArchive = 4,
        kApplicationStatusComplete = 5,
        kApplicationStatusFailed = 6,
        Failed = kApplicationStatusFailed
    }
}
