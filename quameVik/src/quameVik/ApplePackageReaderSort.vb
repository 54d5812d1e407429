' Sorts package records newest-first by last-modified date.
Imports System.Collections.Generic

Namespace quameVik
Public Class ApplePackageReaderSort
    Implements IComparer(Of Welmero.CoreFoundation.PackageInfo)

#Region "IComparer(Of PackageInfo) Members"

    Public Function Compare(ByVal x As Welmero.CoreFoundation.PackageInfo, ByVal y As Welmero.CoreFoundation.PackageInfo) As Integer Implements IComparer(Of Welmero.CoreFoundation.PackageInfo).Compare
        ' Negating DateTime.Compare reverses the order, so a later x gives a negative result and
        ' sorts before y.
        Return -1 * DateTime.Compare(x.LastModifyDate, y.LastModifyDate)
    End Function

#End Region
End Class
End Namespace
