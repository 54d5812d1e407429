namespace SharePodLib.Exceptions
{
    public class UnknownSortOrderException : BaseSharePodLibException
    {
    }
}
