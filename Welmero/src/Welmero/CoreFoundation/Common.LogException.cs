namespace Welmero.CoreFoundation
{
    public static partial class Common
    {
        /// <summary>Appends a line to the day's error log file, naming where it happened.</summary>
        public static void LogException(string text, string source)
        {
            LogException(string.IsNullOrEmpty(source) ? text : source + ": " + text);
        }
    }
}
