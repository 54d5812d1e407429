Namespace Welmero.AppUnion
Partial Public Class MessageForm
    ''' <summary>The question what to do with a file that is already there, asked over the main window.</summary>
    Public Sub New(ByVal application As Welmero.Components.IApplication)
        MyBase.New()
        InitializeComponent()
        mApplication = application
    End Sub
End Class
End Namespace
