Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmTuiInstall

    ''' <summary>The window that puts the Tui helper on the phone.</summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
        InitializeComponent()
    End Sub

End Class
End Namespace
