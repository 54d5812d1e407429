Namespace quameVik
Partial Public Class tbDataGridViewEx

    Private Delegate Sub RemoveRowHandler(ByVal row As DataGridViewRow)

    ''' <summary>Takes a row out of the list (from any thread); a row no longer in the list is left alone.</summary>
    Public Sub RemoveRow(ByVal row As DataGridViewRow)
        If Me.InvokeRequired Then
            Me.Invoke(New RemoveRowHandler(AddressOf RemoveRow), row)
            Return
        End If
        If row IsNot Nothing AndAlso Me.Rows.Contains(row) Then
            Me.Rows.Remove(row)
        End If
    End Sub

End Class
End Namespace
