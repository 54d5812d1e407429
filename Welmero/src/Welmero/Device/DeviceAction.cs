namespace Welmero.Device
{
    /// <summary>
    /// What happened to a device. The names the screens of either version use for the same
    /// event share one value: a device came (Alive) or went (Death).
    /// </summary>
    public enum DeviceAction
    {
        Alive = 1,
        Connected = Alive,
        kConnected = Alive,
        Added = Alive,
        Insert = Alive,
        Death = 2,
        Disconnected = Death,
        kDisConnected = Death,
        Remove = Death
    }
}
