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

    Private mMouseHoverResponse As Boolean = True

    ''' <summary>Whether the row under the mouse is marked (its buttons show as on a selected row); on by default.</summary>
    Public Property tbMouseHoverResponse() As Boolean
        Get
            Return mMouseHoverResponse
        End Get
        Set(ByVal value As Boolean)
            mMouseHoverResponse = value
            If Not value Then
                Me.tbMouseHoverRowIndex = -1
            End If
        End Set
    End Property

    Protected Overrides Sub OnCellMouseEnter(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellMouseEnter(e)
        If Not mMouseHoverResponse Then
            Me.tbMouseHoverRowIndex = -1
        End If
    End Sub

End Class
End Namespace
