Namespace quameVik
Partial Class frmFileExist

    ''' <summary>The question about a file that is already there, asked for the program.</summary>
    Public Sub New(ByVal application As Welmero.Components.IApplication)
        MyBase.New()
        InitializeComponent()
        _application = application
    End Sub

End Class
End Namespace
