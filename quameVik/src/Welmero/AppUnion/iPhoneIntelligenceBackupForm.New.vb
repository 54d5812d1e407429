Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class iPhoneIntelligenceBackupForm

    ''' <summary>The smart backup: which installed applications have no package on this computer yet.</summary>
    Public Sub New(ByVal application As IApplication)
        MyBase.New()
        Me.InitializeComponent()
        Me.app = application
        Me.Language = application.Language
    End Sub

End Class
End Namespace
