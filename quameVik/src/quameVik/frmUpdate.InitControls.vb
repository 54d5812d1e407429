' Finishes setting up the update form after base initialization, choosing the function key and
' menu visibility by whether the update targets a device. It then builds the window, grid and list
' views and defaults to list view. A timer later starts the background workers.
#Region " Import "

Imports System.ComponentModel

Imports Welmero.CoreFoundation

#End Region

Namespace quameVik
Partial Public Class frmUpdate
    Inherits quameVik.frmDeviceBase

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Me.RunInChina = Welmero.CoreFoundation.Common.RunInChina
        If Me.m_IsDeviceUpdate Then
            Me.FunctionMappingKey = Welmero.CoreFoundation.FunctionKey.Menu_Update

            Me.tsmShowInFile.Visible = False
            Me.ToolStripSeparator1.Visible = False
        Else
            Me.FunctionMappingKey = Welmero.CoreFoundation.FunctionKey.Menu_LocalUpdate
        End If

        Me.InitWindow()
        Me.InitGridView()
        Me.InitListView()

        Me.btnViewList.Checked = True
        If Me.RunInChina Then
            ' 加载本地化图片
            Welmero.CoreFoundation.Common.SetImageLocation(pbLoading, My.Resources.gif_loading_24)
        End If
    End Sub

#Region " Timer "

    Private Sub tmrLoad_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrLoad.Tick
        If Not Me.m_IsLoaded Then
            ' While not yet loaded, the timer is switched off and the workers run once with True.
            ' After loading, each tick reruns them with False and leaves the timer running.
            Me.tmrLoad.Enabled = False
            Me.ExecuteBackgroundWorkers(True)
        Else
            Me.ExecuteBackgroundWorkers(False)
        End If
    End Sub

#End Region

End Class
End Namespace
