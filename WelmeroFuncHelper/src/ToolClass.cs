using System.Data;
using Welmero.FuncHelper;

namespace Welmero.Components.ToolClass
{
    /// <summary>Helpers of the net-disk analyser that the form calls under a short name.</summary>
    internal static class ArrayUtility
    {
        /// <summary>The matches of the patterns in the text as a table (see <see cref="Analyse115DownloadUrlForm.GetMatchStrings"/>).</summary>
        public static DataTable GetMatchTable(string text, string[] patterns, string[] groupNames)
        {
            return Analyse115DownloadUrlForm.GetMatchStrings(text, patterns, groupNames);
        }
    }
}
