using System;

namespace SharePodLib.Exceptions
{
    /// <summary>
    /// Reports that the player's artwork database is missing; adds no members to
    /// BaseSharePodLibException.
    /// </summary>
    [Serializable]
    public partial class ArtworkDBNotFoundException : BaseSharePodLibException
    {
    }
}
