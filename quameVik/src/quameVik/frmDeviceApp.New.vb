Namespace quameVik
Partial Public Class frmDeviceApp

    ''' <summary>The phone's app list as a page of frmApp; its Name is the page's node key (frmApp finds its pages by it).</summary>
    Friend Sub New(ByVal application As Welmero.Components.IApplication, ByVal frmApp As frmApp, ByVal device As Welmero.Device.iPhoneDevice, ByVal name As String)
        InitializeComponent()
        m_appPackage = application
        m_Grid = frmApp
        m_CurDevice = device
        Me.Name = name
    End Sub

    ''' <summary>The steps of an uninstall as a row of the app list shows them (SetUninstallProgress).</summary>
    Private Enum UninstallState
        Start
        Message
        Finish
        Fail
        Cancel
    End Enum

End Class
End Namespace
