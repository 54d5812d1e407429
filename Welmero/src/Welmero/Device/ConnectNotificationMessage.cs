namespace Welmero.Device
{
    /// <summary>
    /// The message in a device notification from the device library.
    /// </summary>
    public enum ConnectNotificationMessage : uint
    {
        Connected = 1,
        Disconnected = 2,
        Unsubscribed = 3
    }
}
