Namespace quameVik
Partial Public Class frmLocalApp

    ''' <summary>How a listed package stands against the one installed on the phone (ComparePackageVersion).</summary>
    Private Enum EnumInstallResult
        None
        Same
        InstalledNewer
        InstalledOlder
    End Enum

    ''' <summary>Which of the content columns AdjustTableHeight shows: only the import panel, the list without it, or both.</summary>
    Private Enum AdjustImportControlState
        Only
        Hide
        Show
    End Enum

    ''' <summary>
    ''' A page of the app screen (the local apps, the old versions or the favourites: key tells which);
    ''' its Name is its node key on the app screen.
    ''' </summary>
    Friend Sub New(ByVal application As Welmero.Components.IApplication, ByVal formApp As frmApp, ByVal device As Welmero.Device.iPhoneDevice, ByVal name As String, ByVal key As Welmero.CoreFoundation.FunctionKey)
        MyBase.New(application, device)
        InitializeComponent()
        mFrmApp = formApp
        Me.Name = name
        Me.FunctionMappingKey = key
    End Sub

End Class
End Namespace
