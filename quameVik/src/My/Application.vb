Namespace My
    ''' <summary>
    ''' The program's start. Under MyType WindowsForms the compiler's application model gives the
    ''' program its Sub Main, which runs My.Application; the main window it runs is made here.
    ''' </summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.Welmero.AppUnion.MainForm()
        End Sub
    End Class
End Namespace
