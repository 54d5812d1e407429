Imports Welmero.Components

Namespace quameVik

''' <summary>A text column whose cells wrap their text over several lines (the app list's category column, frmDeviceApp.LoadAndToolbar).</summary>
Public Class CellMultilineTextHelperEx
    Inherits tbDataGridViewTextBoxColumnEx

    Public Sub New()
        MyBase.New()
        Me.DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub
End Class

''' <summary>A text column of notes over several lines that are clicked like a button (the hand cursor shows it; frmDeviceApp.LoadAndToolbar).</summary>
Public Class CellMultilineButtonHelper
    Inherits tbDataGridViewTextBoxColumnEx

    Public Sub New()
        MyBase.New()
        Me.DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub

    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()
        If Me.DataGridView IsNot Nothing Then
            RemoveHandler Me.DataGridView.CellMouseEnter, AddressOf OnCellMouseEnter
            AddHandler Me.DataGridView.CellMouseEnter, AddressOf OnCellMouseEnter
            RemoveHandler Me.DataGridView.CellMouseLeave, AddressOf OnCellMouseLeave
            AddHandler Me.DataGridView.CellMouseLeave, AddressOf OnCellMouseLeave
        End If
    End Sub

    Private Sub OnCellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.ColumnIndex = Me.Index AndAlso e.RowIndex >= 0 Then
            Me.DataGridView.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub OnCellMouseLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.ColumnIndex = Me.Index Then
            Me.DataGridView.Cursor = Cursors.Default
        End If
    End Sub
End Class

End Namespace
