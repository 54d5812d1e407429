namespace SharePodLib.Exceptions
{
    /// <summary>
    /// Derives from BaseSharePodLibException so callers can catch every library error together.
    /// </summary>
    public class UnsupportedArtworkFormatException : BaseSharePodLibException
    {
    }

    public class InvalidIPodDriveException : BaseSharePodLibException
    {
    }

    public class DeviceQueryException : BaseSharePodLibException
    {
    }
}
