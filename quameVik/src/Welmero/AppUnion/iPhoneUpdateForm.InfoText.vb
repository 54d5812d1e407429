' Hides the embedded web form, makes each container child fill the panel, and counts the grid's
' non-group rows with a non-empty Tag to update the item count and the status label, moving label
' writes onto the UI thread.
Namespace Welmero.AppUnion
Partial Class iPhoneUpdateForm
    Inherits Components.tbBaseGuiForm

    Private Sub HideWebForm()
        ' If no child has this key, the lookup gives Nothing and the hide is skipped, but
        ' SetWebFormState(False) still runs.
        Dim frmWeb As iPhoneUpdateWebForm = CType(Me.pnlContainer.Controls(Me.Name & "tuiguangform"), iPhoneUpdateWebForm)
        If frmWeb IsNot Nothing Then
            frmWeb.Visible = False
        End If
        Me.SetWebFormState(False)
    End Sub

    Private Sub ArrangeContainerControls(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each ctl As Control In Me.pnlContainer.Controls
            ctl.Location = New Point(0, 0)
            ctl.Dock = DockStyle.Fill
        Next
    End Sub

    Private Sub RefreshUpdateCount()
        Dim intCount As Integer = 0
        Dim strInfo As String

        For index As Integer = 0 To Me.dgvUpdate.Rows.Count - 1
            ' Group header rows are skipped even when tagged, so three tagged rows under one
            ' tagged header count as 3.
            If Me.dgvUpdate.Rows(index).Tag <> "" AndAlso Not CType(Me.dgvUpdate.Rows(index), Welmero.Components.tbDataGridViewRow).isGroup Then
                intCount += 1
            End If
        Next

        Me.UpdateItemCount("", CStr(intCount))

        strInfo = String.Format(Me.Language.GetString(""), intCount)
        ' A zero count swaps the formatted text for a separate message.
        If intCount = 0 Then
            strInfo = Me.Language.GetString("")
        End If
        Me.SetInfoText(strInfo)
    End Sub

    Private Sub SetInfoText(ByVal strText As String)
        If Me.InvokeRequired Then
            ' Calls this same method again on the UI thread, where InvokeRequired is false, so the
            ' label is set there.
            Me.Invoke(New SetInfoTextHandler(AddressOf SetInfoText), New Object() {strText})
        Else
            Me.lblInfo.Text = strText
        End If
    End Sub
End Class
End Namespace
