Imports Welmero.Components

Namespace quameVik
Partial Public Class frmDeviceAppBackup

    ''' <summary>The backup dialog of the phone's app list (frmDeviceApp.FileSharingBackup).</summary>
    Public Sub New(ByVal application As IApplication)
        InitializeComponent()
        mApplication = application
    End Sub

End Class
End Namespace
