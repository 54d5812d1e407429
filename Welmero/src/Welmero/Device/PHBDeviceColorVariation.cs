namespace Welmero.Device
{
    /// <summary>
    /// The phone's colour, from its DeviceColor value ("black", "white", "#e1e4e3" ...).
    /// </summary>
    public enum PHBDeviceColorVariation
    {
        Unknown = 0,
        Black = 1,
        White = 2,
        WhiteAndSilver = 3,
        SpaceGray = 4,
        Gold = 5,
        RoseGold = 6,
        Red = 7
    }
}
