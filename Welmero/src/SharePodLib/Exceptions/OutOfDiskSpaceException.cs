/*
 * Declares a serializable exception type that adds no members to BaseSharePodLibException.
 */
using System;

namespace SharePodLib.Exceptions
{
    [Serializable]
    public class OutOfDiskSpaceException : BaseSharePodLibException
    {
    }
}
