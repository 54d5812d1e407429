' A single read-write GroupName string that implementing types must supply.
Namespace quameVik

    Public Interface IGroupName
        Property GroupName() As String
    End Interface
End Namespace
