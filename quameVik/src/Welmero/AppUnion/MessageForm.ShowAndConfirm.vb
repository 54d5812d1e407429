Namespace Welmero.AppUnion
Partial Public Class MessageForm

    ''' <summary>The file that stands in the way (shown in the question).</summary>
    Public Sub SetInfo(ByVal path As String)
        Me.Path = path
    End Sub

    ''' <summary>Asks what to do with the file; Operate and UnPrompt hold the answer.</summary>
    Public Sub ShowAndConfirm()
        Me.ShowDialog()
    End Sub

    ''' <summary>A plain message box of the program.</summary>
    Public Overloads Shared Function OK(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(text, caption, buttons, icon)
    End Function

End Class
End Namespace
