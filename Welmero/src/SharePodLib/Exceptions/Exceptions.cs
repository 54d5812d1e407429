namespace SharePodLib.Exceptions
{
    /// <summary>
    /// Derives from BaseSharePodLibException so callers can catch every library error together.
    /// </summary>
    public partial class UnsupportedArtworkFormatException : BaseSharePodLibException
    {
    }

    public partial class InvalidIPodDriveException : BaseSharePodLibException
    {
    }

    public partial class DeviceQueryException : BaseSharePodLibException
    {
    }
}
