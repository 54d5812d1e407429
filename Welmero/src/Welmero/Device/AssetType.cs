namespace Welmero.Device
{
    /// <summary>The kind of a file a media sync files on the device (AddSyncAsset).</summary>
    public enum AssetType
    {
        Media,
        Ringtone,
        VoiceMemo,
    }
}
