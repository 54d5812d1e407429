Namespace quameVik

''' <summary>
''' What became of a request to the software download helper (AppleDownload) or the update check:
''' the state of a download, and the answer of an Apple ID login (the SD* members).
''' </summary>
Public Enum SoftDownloadErrorState
    Succeed
    Ok
    Already
    Waiting
    Downloading
    DownloadComplete
    IsDownloaded
    DownloadExists
    Finish
    ItunesReady
    WaitForApplestoreLogin
    UserNotLogIn
    NeedPurchase
    NotPurchased
    PurchasingApp
    CancelDownload
    Canceled
    UserCanceled
    Failed
    DownloadFailed
    NetworkError
    FileNotFound
    DiskFull
    OutOfDiskSpace
    MD5CheckFailed
    CreateNewFolders
    FileUnsafe
    SDOK
    SDInvalidAccountOrPassword
    SDNetConnectFailed
    SDAppleIDNoPassword
    SDAppleIDNotSet
    SDLoginFailure
    SDIDCanNotLogin
    SDAppleIDCheckNoFound
    SDAppleIDCheckForgetPwd
    SDLocked
    SDNoVerification
    SDVerificationChecking
    SDEULA
    SDKeyInvalid
    SDUnknown
End Enum

End Namespace
