Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmiTunesLogin

    ''' <summary>The sign-in to the store for downloading the package (its Apple ID is offered first).</summary>
    Public Sub New(ByVal package As PackageInfo)
        MyBase.New()
        oPackgeInfo = package
        InitializeComponent()
    End Sub

End Class
End Namespace
