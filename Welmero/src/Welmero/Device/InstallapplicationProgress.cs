namespace Welmero.Device
{
    /// <summary>
    /// The steps of installing a package. PkgInfoForm reads the first five by number: 1 copying
    /// (uploading), 2 unpacking, 3 installing, 4 succeeded, 5 failed.
    /// </summary>
    public enum InstallapplicationProgress
    {
        Prepare = 0,
        Preparing = Prepare,
        PreparingInstallation = Prepare,
        WaitingForInstall = Prepare,
        OnTransfer = 1,
        Transfer = OnTransfer,
        OnUnzip = 2,
        OnInstall = 3,
        Installing = OnInstall,
        InstallingApplication = OnInstall,
        Succeed = 4,
        InstallFailed = 5,
        Failed = InstallFailed,
        BeginInstall = 6,
        EndTransfer = 7,
        Verify = 8,
        Verifying = Verify,
        UnSignature = 9,
        OnRestoreContainer = 10,
        EndInstall = 11
    }
}
