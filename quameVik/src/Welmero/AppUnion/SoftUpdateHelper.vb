' Adds localized group headers to a software grid and switches their visibility. CheckAddGroup
' adds the local, installing and future groups only when their counts are positive, is guarded by
' a shared run-once flag, and then sets the click text of every group. CheckGroupStatus then shows
' either only the local group or all groups, matching keys against the same localized string.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Public Class SoftUpdateHelper

        ''' <summary>
        ''' Shared across all grids and forms; once True, later CheckAddGroup calls return at once
        ''' until something resets this public field.
        ''' </summary>
        Public Shared _hasAddGroup As Boolean = False

        ''' <summary>
        ''' Builds an eight-slot placeholder row: a 1x1 bitmap, -1 at index 6, and empty strings
        ''' elsewhere.
        ''' </summary>
        Private Shared Function CreateLocalGroupInfo() As Object()
            Dim lItems(7) As Object
            lItems(0) = New System.Drawing.Bitmap(1, 1)
            lItems(1) = ""
            lItems(2) = ""
            lItems(3) = ""
            lItems(4) = ""
            lItems(5) = ""
            lItems(6) = -1
            lItems(7) = ""
            Return lItems
        End Function

        Public Shared Sub CheckAddGroup(ByRef dgvSoft As Welmero.Components.tbDataGridView, ByVal language As Welmero.CoreFoundation.LanguageInterface, ByVal iCountFamilySharing As Integer, ByVal iCountServer As Integer, Optional ByVal iCountLocal As Integer = 0)
            If _hasAddGroup Then
                Exit Sub
            End If
            _hasAddGroup = True

            ' One array instance is passed to every AddGroup call.
            Dim lItems() As Object = CreateLocalGroupInfo()
            If iCountLocal > 0 Then
                dgvSoft.AddGroup(language.GetString("plug.softdata.local"), lItems)
            End If
            If iCountFamilySharing > 0 Then
                dgvSoft.AddGroup(language.GetString("plug.softdata.installing"), lItems)
            End If
            If iCountServer > 0 Then
                dgvSoft.AddGroup(language.GetString("plug.softdata.future"), lItems)
            End If

            Dim strKey As String
            For Each strKey In dgvSoft.DictGroupKeys.Keys
                dgvSoft.DictGroupKeys(strKey).GroupClickText = language.GetString("plug.softdata.hidenumber")
            Next
        End Sub

        Public Shared Sub CheckGroupStatus(ByRef dgvSoft As Welmero.Components.tbDataGridView, ByVal language As Welmero.CoreFoundation.LanguageInterface, ByVal isOnlyShowLocal As Boolean)
            Dim strKey As String
            If isOnlyShowLocal Then
                For Each strKey In dgvSoft.DictGroupKeys.Keys
                    ' Case-sensitive comparison with the localized local-group name; any other
                    ' key, including the installing and future groups, is hidden.
                    If String.Compare(strKey, language.GetString("plug.softdata.local")) = 0 Then
                        dgvSoft.DictGroupKeys.Item(strKey).Visible = True
                    Else
                        dgvSoft.DictGroupKeys.Item(strKey).Visible = False
                    End If
                Next
            Else
                For Each strKey In dgvSoft.DictGroupKeys.Keys
                    dgvSoft.DictGroupKeys.Item(strKey).Visible = True
                Next
            End If
        End Sub

    End Class
End Namespace
