' Finds the first contact item whose name matches a Contact, returning Nothing if none does. With
' no folder given it scans the shared root folder's items, then those of its direct subfolders;
' otherwise it scans only the given folder.
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class ContactHelper

    ''' <summary>
    ''' Root folder for the default search; it must be set before FindContactItem is called with a
    ''' Nothing folder.
    ''' </summary>
    Private Shared mContactFolder As Object

    Private Shared Function FindContactItem(ByVal contact As Contact, ByVal folder As Object) As Object
        FindContactItem = Nothing
        If folder Is Nothing Then
            For Each item As Object In mContactFolder.Items
                ' Matches when both names agree ignoring case, or when the exact concatenations
                ' agree, so "Ann"&"eLee" matches "Anne"&"Lee".
                If (item.LastName.ToLower = contact.LastName.ToLower AndAlso item.FirstName.ToLower = contact.FirstName.ToLower) OrElse item.LastName & item.FirstName = contact.LastName & contact.FirstName Then
                    FindContactItem = item
                    Exit Function
                End If
                ' Lets pending window messages run between items so long scans keep the UI
                ' responsive.
                Application.DoEvents()
            Next

            ' Only one level of subfolders is searched.
            For Each subFolder As Object In mContactFolder.Folders
                For Each item As Object In subFolder.Items
                    If (item.LastName.ToLower = contact.LastName.ToLower AndAlso item.FirstName.ToLower = contact.FirstName.ToLower) OrElse item.LastName & item.FirstName = contact.LastName & contact.FirstName Then
                        FindContactItem = item
                        Exit Function
                    End If
                    Application.DoEvents()
                Next
            Next
        Else
            For Each item As Object In folder.Items
                If (item.LastName.ToLower = contact.LastName.ToLower AndAlso item.FirstName.ToLower = contact.FirstName.ToLower) OrElse item.LastName & item.FirstName = contact.LastName & contact.FirstName Then
                    FindContactItem = item
                    Exit Function
                End If
                Application.DoEvents()
            Next
        End If
    End Function

End Class
End Namespace
