using System;

namespace SharePodLib.Exceptions
{
    /// <summary>Raised when a file added to the device is already one of its tracks.</summary>
    [Serializable]
    public class TrackAlreadyExistsException : BaseSharePodLibException
    {
        public TrackAlreadyExistsException(string message) : base(message) { }
    }
}
