Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmSummary

    ''' <summary>The summary page of a connected phone (frmWelcome).</summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
        InitializeComponent()
        InitializeExtraControls()
    End Sub

    ''' <summary>The summary page of a phone in recovery mode (frmWelcome).</summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneRecoveryDevice)
        MyBase.New(application, device)
        InitializeComponent()
        InitializeExtraControls()
    End Sub

End Class
End Namespace
