namespace SharePodLib
{
    /// <summary>
    /// Result code that ErrorHandling.ErrorThrower turns into an exception; its callers pass
    /// the numbers (0 is success, the others name their failure through the thrower's texts).
    /// </summary>
    public enum ErrorCode
    {
        Success = 0,
    }
}
