Namespace quameVik

Partial Public Class frmFile

    ''' <summary>
    ''' A press on the splitter beside the tree starts a drag: the moves and the release that
    ''' follow (Spliter2_MouseMove, Spliter2_MouseUp) resize the left column from this point.
    ''' </summary>
    Private Sub Spliter1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Spliter1.MouseDown
        If e.Button <> MouseButtons.Left Then Return
        mSplitPoint = e.Location
        mIsSplitting = True
    End Sub

End Class

End Namespace
