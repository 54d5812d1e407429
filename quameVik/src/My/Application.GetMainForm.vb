Namespace My
    Partial Friend Class MyApplication
        ''' <summary>The program's main window (MainForm).</summary>
        Public Function GetMainForm() As Global.System.Windows.Forms.Form
            Return Me.MainForm
        End Function
    End Class
End Namespace
