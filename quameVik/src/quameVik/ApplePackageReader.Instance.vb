Namespace quameVik

Partial Public Class ApplePackageReader

    ''' <summary>The program's reader of the computer's app packages (the one it hands its plugins; made and handed on when there is none yet).</summary>
    Public Shared Function Instance() As ApplePackageReader
        Dim reader As ApplePackageReader = TryCast(Welmero.Components.tbPlugins.PackageReader, ApplePackageReader)
        If reader Is Nothing Then
            reader = New ApplePackageReader()
            Welmero.Components.tbPlugins.PackageReader = reader
        End If
        Return reader
    End Function

End Class

End Namespace
