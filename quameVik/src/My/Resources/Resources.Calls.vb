Namespace My.Resources

    ' Some pieces reach the one ResourceManager and its objects through these calls.
    Partial Friend Module Resources

        Private Function GetResourceManagerObject() As Object
            Return ResourceManager
        End Function

        Private Function GetResourceManager() As Object
            Return ResourceManager
        End Function

        Private Function GetResourceObject(ByVal manager As Object, ByVal name As String, ByVal culture As Global.System.Globalization.CultureInfo) As Object
            Return DirectCast(manager, Global.System.Resources.ResourceManager).GetObject(name, culture)
        End Function

        Private Function WrapValue(ByVal value As Object) As Object
            Return value
        End Function

        Private Function ToResourceValue(ByVal value As Object) As Object
            Return value
        End Function
    End Module
End Namespace
