namespace Welmero.Device
{
    /// <summary>
    /// Device values read through GetDeviceValue; each name is the device's own key.
    /// </summary>
    public enum DeviceInfoKey
    {
        ActivationDate, ActivationState, BasebandBootloaderVersion, BasebandCertId, BasebandGoldCertId,
        BasebandSerialNumber, BasebandVersion, BluetoothAddress, BuildVersion, CarrierFlag, DeviceClass,
        DeviceColor, DeviceEnclosureColor, DeviceName, FirmwareVersion, HardwareModel, HardwarePlatform,
        IntegratedCircuitCardIdentity, InternationalMobileEquipmentIdentity,
        InternationalMobileSubscriberIdentity, MLBSerialNumber, ModelNumber, PhoneNumber, ProductName,
        ProductType, ProductVersion, RegionInfo, SerialNumber, TimeZone, TimeZoneOffsetFromUTC,
        UniqueChipID, UniqueDeviceID, Uses24HourClock, WiFiAddress
    }
}
