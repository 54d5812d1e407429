Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmDeviceApp

    ' Needs SetRepairState of frmDeviceApp.FileSharingAndRepair (the repair button is the authorize button) and LoadData of frmDeviceApp.LoadData.

    Private Delegate Sub RepairStateHandler(ByVal enable As Boolean, ByVal running As Boolean)

    ''' <summary>While the phone is authorized the repair button shows it and is off.</summary>
    Private Sub OnAuthStateChanged(ByVal sender As Object, ByVal e As Welmero.Device.AuthorizeEventArgs)
        Dim running As Boolean = (e.Result = Welmero.Device.AuthorizeResult.Authorizing)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New RepairStateHandler(AddressOf SetRepairState), True, running)
        Else
            SetRepairState(True, running)
        End If
    End Sub

    Private Sub RefreshApplication()
        RefreshApp(True, True)
    End Sub

    ''' <summary>The updates of the phone's apps are on the app screen's device-update page: it is shown.</summary>
    Private Sub UpdateAllApplication()
        If m_Grid Is Nothing OrElse m_Grid.tvwApp Is Nothing Then
            Return
        End If
        Dim node As tbTreeNode = m_Grid.tvwApp.Nodes("deviceupdate")
        If node IsNot Nothing Then
            m_Grid.tvwApp.SelectedNode = node
        End If
    End Sub

    ''' <summary>Shows every app of the list again (active = the whole list, no search).</summary>
    Private Sub SetInstalledActive(ByVal active As Boolean)
        If m_dgvDeviceApp Is Nothing Then
            Return
        End If
        If active Then
            For Each row As DataGridViewRow In m_dgvDeviceApp.Rows
                row.Visible = True
            Next
        End If
        m_dgvDeviceApp.ClearSelection()
    End Sub

    ''' <summary>Shows only the apps whose name or identifier holds the text (any case); empty text shows all.</summary>
    Private Sub SearchApplication(ByVal text As String)
        If m_dgvDeviceApp Is Nothing Then
            Return
        End If
        Dim key As String = text.ToLower()
        m_dgvDeviceApp.ClearSelection()
        For Each row As DataGridViewRow In m_dgvDeviceApp.Rows
            Dim package As PackageInfo = TryCast(row.Tag, PackageInfo)
            If key.Length = 0 OrElse package Is Nothing Then
                row.Visible = True
            Else
                row.Visible = (package.Name & "").ToLower().Contains(key) OrElse (package.Identifier & "").ToLower().Contains(key)
            End If
        Next
    End Sub

End Class
End Namespace
