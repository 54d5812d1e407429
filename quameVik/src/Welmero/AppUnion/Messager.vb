Namespace Welmero.AppUnion
''' <summary>Tells the user something in a message box, with the program's title.</summary>
Friend Class Messager
    Public Shared Sub MsgBox(ByVal text As String)
        MessageBox.Show(text, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
End Namespace
