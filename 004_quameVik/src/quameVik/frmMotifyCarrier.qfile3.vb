Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik

Partial Public Class frmMotifyCarrier

    ''' <summary>The carrier screen of a phone; frmMore opens it as (application, device).</summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
        InitializeComponent()
    End Sub

End Class

End Namespace
