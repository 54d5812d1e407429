using System;

namespace SharePodLib.Exceptions
{
    /// <summary>Wird geworfen, wenn der Exklusiv-Zugriff auf eine Datenbank von iTunes und iPod nicht moeglich ist.</summary>
    [Serializable]
    public partial class ITunesLockException : BaseSharePodLibException
    {
    }
}
