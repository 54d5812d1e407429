namespace Welmero.Device
{
    /// <summary>
    /// Parts of the phone's storage: the com.apple.disk_usage values (AmountDataAvailable,
    /// TotalDataCapacity ...), and the used space by kind, counted from the files.
    /// </summary>
    public enum CapacityInfoKey
    {
        TotalDiskCapacity, TotalDataCapacity, TotalDataAvailable, AmountDataAvailable, DeviceAvaibleCapacity,
        USEDAPPLICATIONSPACE, USED_DOCUMENTSSPACE, CACHEDATASPACE, USEDVIDEOSPACE, USEDDATASPACE, USED_VOICEMEMO_SIZE,
        Apps, Musics, Videos, Photos, iPod, Other
    }
}
