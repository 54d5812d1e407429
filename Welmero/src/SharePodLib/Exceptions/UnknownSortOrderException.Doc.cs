using System.Runtime.CompilerServices;

namespace SharePodLib.Exceptions
{
    /// <summary>
    /// wenn Parameter falsch
    /// </summary>
    public partial class UnknownSortOrderException : BaseSharePodLibException
    {
    }
}
