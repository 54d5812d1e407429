using System;

namespace SharePodLib.Exceptions
{
    /// <summary>
    /// Marks data that cannot be read; adds nothing beyond its base type.
    /// </summary>
    [Serializable]
    public partial class ParseException : BaseSharePodLibException
    {


    }

    [Serializable]
    public partial class FileLockException : BaseSharePodLibException
    {

    }
}
