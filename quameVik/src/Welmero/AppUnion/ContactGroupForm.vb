' A drop-down checklist form opens just below a button and lets the user pick groups, and the
' button's text shows the checked group names joined by commas. ShowForm fills the list only when
' the form is hidden, then starts a timer. On each tick the timer checks the cursor and hides the
' form and stops once the cursor is over neither the form nor the button.
Namespace Welmero.AppUnion
Public Class ContactGroupForm


#Region "api"


#End Region

#Region "字段"
    Private cmdButton As Components.tbButton

#End Region

#Region "方法"
    ''' <summary>
    ''' Dictionary keys become list items in enumeration order, and a True value pre-checks its
    ''' item. A call made while the form is already visible keeps the current list and checks.
    ''' </summary>
    Public Sub ShowForm(ByVal dicGroup As Dictionary(Of String, Boolean))
        If Not Me.Visible Then
            Dim p As Point = cmdButton.PointToScreen(New Point(0, 0))
            ' Places the form's top-left corner 3 pixels below the button's bottom edge, aligned
            ' with its left side.
            Me.Location = New Point(p.X, p.Y + cmdButton.Height + 3)
            cklGroup.Items.Clear()
            For Each dic As String In dicGroup.Keys
                cklGroup.Items.Add(dic)
                If dicGroup.Item(dic) Then
                    cklGroup.SetItemChecked(cklGroup.Items.Count - 1, True)
                End If
            Next
            tmrHide.Start()
        End If
        Me.Show()
        Me.Activate()
    End Sub
#End Region

#Region "私有函数"
    Private Sub cklGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cklGroup.SelectedIndexChanged
        Dim sGroup As String
        sGroup = ""
        For i As Integer = 0 To cklGroup.Items.Count - 1
            If cklGroup.GetItemChecked(i) Then
                ' If items A and C are checked, this builds "A,C,", and the trailing comma is
                ' trimmed to give "A,C".
                sGroup &= cklGroup.Items(i).ToString & ","
            End If
        Next
        cmdButton.Text = sGroup.TrimEnd(","c)
    End Sub

    Private Sub tmrHide_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrHide.Tick
        If CursorInControl(Me) OrElse CursorInControl(cmdButton) Then
            If Not Me.Visible Then
                Me.Visible = True
            End If
        Else
            If Me.Visible Then
                Me.Visible = False
            End If
            tmrHide.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Rectangle.Contains excludes the right and bottom edges.
    ''' </summary>
    Private Function CursorInControl(ByVal ctrl As Control) As Boolean
        Dim p As Point
        p = ctrl.PointToScreen(New Point(0, 0))
        Dim rect As New Rectangle(p, ctrl.Size)
        Return rect.Contains(Cursor.Position)
    End Function
#End Region

End Class
End Namespace
