namespace Welmero.Device
{
    /// <summary>
    /// Outcome of a copy to or from the phone.
    /// </summary>
    public enum ErrorType
    {
        None = 0,
        Success = None,
        ConnectFailed = 1,
        UnEnoughSpace = 2,
        FileNotFound = 3,
        WriteFailed = 4,
        ReadFailed = 5,
        Canceled = 6
    }
}
