namespace SharePodLib.Exceptions
{
    public partial class UnknownSortOrderException : BaseSharePodLibException
    {
    }
}
