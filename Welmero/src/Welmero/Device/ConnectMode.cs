namespace Welmero.Device
{
    public enum ConnectMode
    {
        Enumerating = 0,
        USB = 1,
        usb = USB,
        WiFi = 2
    }
}
