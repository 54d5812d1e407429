Namespace Welmero.AppUnion
Public Class ContactGroup
    Public Property Name As String
    Public Property Key As String
    ''' <summary>
    ''' Members is not initialized, so it stays Nothing until assigned.
    ''' </summary>
    Public Property Members As List(Of String)
End Class

End Namespace
