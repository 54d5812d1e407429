namespace Welmero.Device
{
    /// <summary>
    /// Error codes of the device library (0 is success).
    /// </summary>
    public enum kAMDError : uint
    {
        kAMDSuccess = 0,
        kAMDUndefinedError = 0xe8000001,
        kAMDBadHeaderError = 0xe8000002,
        kAMDNoResourcesError = 0xe8000003,
        kAMDReadError = 0xe8000004,
        kAMDWriteError = 0xe8000005,
        kAMDUnknownPacketError = 0xe8000006,
        kAMDInvalidArgumentError = 0xe8000007,
        kAMDNotFoundError = 0xe8000008,
        kAMDIsDirectoryError = 0xe8000009,
        kAMDPermissionError = 0xe800000a,
        kAMDNotConnectedError = 0xe800000b,
        kAMDTimeOutError = 0xe800000c,
        kAMDOverrunError = 0xe800000d,
        kAMDEOFError = 0xe800000e,
        kAMDUnsupportedError = 0xe800000f,
        kAMDFileExistsError = 0xe8000010,
        kAMDBusyError = 0xe8000011,
        kAMDCryptoError = 0xe8000012,
        kAMDInvalidResponseError = 0xe8000013,
        kAMDMissingKeyError = 0xe8000014,
        kAMDMissingValueError = 0xe8000015,
        kAMDGetProhibitedError = 0xe8000016,
        kAMDSetProhibitedError = 0xe8000017,
        kAMDSessionActiveError = 0xe800001d,
        kAMDSessionInactiveError = 0xe800001e,
        kAMDInvalidServiceError = 0xe8000022,
        kAMDStartServiceError = 0xe8000032,
        kAMDApplicationAlreadyInstalledError = 0xe8000036,
        kAMDApplicationVerificationFailedError = 0xe800003a,
        kAMDContainerRemovalFailedError = 0xe8000043,
        kAMDMissingBundleIdentifierError = 0xe800004c,
        kAMDPackageExtractionFailedError = 0xe8000050,
        kAMDPackageInspectionFailedError = 0xe8000051
    }
}
