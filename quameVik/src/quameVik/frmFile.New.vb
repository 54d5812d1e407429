Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

Partial Public Class frmFile

    ''' <summary>What the screen shows: the phone's file system, a disk, documents, an app's shared files, ...</summary>
    Private mFormType As FileFormType

    ''' <summary>
    ''' The file screen of a phone of the given kind; for an app's shared files (frmDeviceApp) the
    ''' app whose files it shows.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice, ByVal type As FileFormType, ByVal package As FileSharingPackageInfo)
        MyBase.New(application, device)
        mFormType = type
        mCurrentPackage = package
        InitializeComponent()
        InitLookupFields()
        InitFavoriteFields()
        OnPackageGiven(package)
    End Sub

    ''' <summary>Makes the lookups of the apps that share files (frmFile.AppLookups).</summary>
    Partial Private Sub InitLookupFields()
    End Sub

    ''' <summary>Makes the favourites' store and list (frmFile.SelectionAndFavourites).</summary>
    Partial Private Sub InitFavoriteFields()
    End Sub

    ''' <summary>The app whose files the screen shows, handed to the pieces that keep it (frmFile.SharingAppsTree).</summary>
    Partial Private Sub OnPackageGiven(ByVal package As FileSharingPackageInfo)
    End Sub

End Class

End Namespace
