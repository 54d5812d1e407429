namespace SharePodLib.Exceptions {
    /// <summary>
    /// Catch this type to tell parse failures apart from other library errors.
    /// </summary>
    public partial class ParseException : BaseSharePodLibException
    {
        public ParseException() { }

        public ParseException(string message) : base(message) { }
    }
}
