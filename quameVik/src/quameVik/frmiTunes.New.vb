Imports Welmero.Components

Namespace quameVik
Partial Public Class frmiTunes

    ''' <summary>The iTunes guide shown in the welcome page.</summary>
    Public Sub New(ByVal application As IApplication, ByVal welcome As frmWelcome)
        Me.New()
        mApplication = application
        mWelcome = welcome
    End Sub

End Class
End Namespace
