Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' The ringtones of this computer shown inside the ringtone page (frmRingtone): the program's
''' ringtone list (LocalRingtoneForm), with what the ringtone page asks of it.
''' </summary>
Public Class frmRingtoneLocal
    Inherits LocalRingtoneForm

    Public Sub New(ByVal application As IApplication, ByVal ringtone As frmRingtone)
        MyBase.New(application, FunctionKey.LocalDownloaded, False)
    End Sub

    ''' <summary>Sending ringtones to the device is possible only while one is connected.</summary>
    Public Sub SetImportToDeviceStatus(ByVal device As iPhoneDevice)
        btnSyncToDevice.Enabled = device IsNot Nothing AndAlso device.IsConnected
    End Sub

    ''' <summary>Shows how many ringtones (kind) the list holds on the ringtone page's node.</summary>
    Public Sub LoadMediaCount(ByVal node As tbTreeNode, ByVal kind As MediaKind)
        If node Is Nothing Then Return
        node.NodeNumber = dgvMusic.Rows.Count
    End Sub

End Class

End Namespace
