Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Class frmLyrics
    Inherits PNGForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Try
            timerHide.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 300)
        Me.Name = ""
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
