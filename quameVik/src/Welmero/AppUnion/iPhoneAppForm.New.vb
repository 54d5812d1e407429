Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class iPhoneAppForm

    ''' <summary>The applications tab of a device's page: its install, update and uninstall pages.</summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        Me.New()
        Me.m_objMainForm = application
        Me.m_objDevice = device
        Me.Language = application.Language
        Me.Name = device.Identifier & MANAGER_SOFTWARE
        Me.InitControls()
    End Sub

End Class
End Namespace
