namespace Welmero.Device
{
    public enum InstallapplicationProgress
    {
        Prepare = 0,
        Preparing = Prepare,
        PreparingInstallation = Prepare,
        WaitingForInstall = Prepare,
        BeginInstall = 1,
        OnTransfer = 2,
        Transfer = OnTransfer,
        EndTransfer = 3,
        OnUnzip = 4,
        Verify = 5,
        Verifying = Verify,
        UnSignature = 6,
        OnInstall = 7,
        Installing = OnInstall,
        InstallingApplication = OnInstall,
        OnRestoreContainer = 8,
        EndInstall = 9,
        Succeed = 10,
        InstallFailed = 11,
        Failed = InstallFailed
    }
}
