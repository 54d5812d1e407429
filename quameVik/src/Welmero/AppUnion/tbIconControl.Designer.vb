Namespace Welmero.AppUnion
Partial Public Class tbIconControl
    Inherits System.Windows.Forms.Control

    Private pnlLeft As Panel

    Private tbPageView As quameVik.tbPageView
    Private tbScreenView As quameVik.tbScreenView

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)

        Try
            If disposing Then
                If _thLoadBackground IsNot Nothing Then
                    If _thLoadBackground.ThreadState <> Threading.ThreadState.Stopped Then
                        _thLoadBackground.Abort()
                    End If
                End If

                Me.tbPageView.Dispose()
                Me.pnlLeft.Dispose()
                Me.tbScreenView.Dispose()

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

End Namespace
