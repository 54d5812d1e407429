Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class iPhoneInstallForm

    ''' <summary>
    ''' The install tab of a device's application page: the local packages (the local software
    ''' page's list) that can go on the device, installed through the device's install helper.
    ''' The application page finds its tabs by name ("pnl" and the button's name).
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal application As IApplication, ByVal device As iPhoneDevice, ByVal functionMappingKey As FunctionKey)
        MyBase.New(application, functionMappingKey)
        Me.InitializeComponent()
        Me.Name = If(name.Length > 0, name, "pnlInstall")
        Me._iPhone = device
        Me.m_InstallHelper = iPhoneInstallHelper.GetInstance(application, device)
        ' The local software page's base puts its own node into the tree; this tab belongs to the
        ' device's applications node instead.
        If Me._NodeLocalSoft IsNot Nothing Then
            Me._NodeLocalSoft.Remove()
        End If
        Me._NodeLocalSoft = application.MainTreeView.Nodes(device.Identifier & ".Package")
    End Sub

    ''' <summary>The packages listed (the rows not hidden by a search or filter).</summary>
    Private Function ComputeRowsCount(ByVal dgv As tbDataGridView) As Integer
        Dim count As Integer = 0
        For Each row As DataGridViewRow In dgv.Rows
            If row.Visible Then count += 1
        Next
        Return count
    End Function

End Class
End Namespace
