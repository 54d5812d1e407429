namespace SharePodLib.Exceptions {
    /// <summary>
    /// Adds no members; catch this type to tell parse failures apart from other library errors.
    /// </summary>
    public class ParseException : BaseSharePodLibException
    {
    }
}
