' When the form closes, and after the base class's closing logic has run, this stops and disposes
' the two background workers, aborts the helper thread if it is still running, and detaches the
' grid and device event handlers; each group sits in its own Try so that a failure in one does not
' skip the rest.
Imports System.ComponentModel
Imports System.Resources
Imports System.Threading
Imports SharePodLib

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)

        Try
            ' CancelAsync only raises a cancellation request that the worker's own code must poll,
            ' so the worker may still be running when Dispose is called.
            If bgwReload.IsBusy Then
                bgwReload.CancelAsync()
            End If
            bgwReload.Dispose()
        Catch ex As Exception
        End Try

        Try
            If bgwCheckFilesExist.IsBusy Then
                bgwCheckFilesExist.CancelAsync()
            End If
            bgwCheckFilesExist.Dispose()
        Catch ex As Exception
        End Try

        Try
            ' Abort is attempted only for a thread that exists and has not reached Stopped.
            If Not (mThreadiTunesDllOffset Is Nothing) Then
                If Not (mThreadiTunesDllOffset.ThreadState = ThreadState.Stopped) Then
                    mThreadiTunesDllOffset.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            ' Removing these handlers keeps the grid and the device object from calling back into
            ' this form after it has closed.
            RemoveHandler Me.dgvDetail.CellDoubleClick, AddressOf OnCellSingleClick

            RemoveHandler Me.dgvDetail.CellClick, AddressOf dgvDetail_CellClick
            RemoveHandler Me.dgvDetail.DragEnter, AddressOf dgvDetail_DragEnter

            RemoveHandler Me.dgvDetail.DragDrop, AddressOf OnDragEnter

            RemoveHandler Me.dgvDetail.CellButtonClick, AddressOf dgvMusic_CellButtonClick
            RemoveHandler Me.dgvDetail.ShowToolTip, AddressOf OnCellMouseEnter

            RemoveHandler mIPod.SyncMedia_Error, AddressOf mIPod_SyncMedia_Error

            RemoveHandler Me.mIPod.SyncEnd, AddressOf SyncEnd
            RemoveHandler Me.mIPod.SyncProcess, AddressOf SyncProcess
        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
