Namespace Welmero.AppUnion
''' <summary>Property list files (XML or binary) read on the PC.</summary>
Public NotInheritable Class Plist
    ''' <summary>The dictionary a property list file holds, Nothing when it holds none.</summary>
    Public Shared Function getPlist(ByVal path As String) As Dictionary(Of Object, Object)
        Return TryCast(Welmero.Device.CoreFoundation.ReadPlist(path), Dictionary(Of Object, Object))
    End Function
End Class
End Namespace
