' Declares delegate signatures that frmUpdate uses for loading the update list, enabling buttons
' and controls, and setting row text, icons and loading status. It also defines a comparer that
' orders grid rows by their existing Index, ascending or descending according to its sort field.
Imports Welmero.Components
Imports quameVik.Android
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmUpdate
    Inherits frmDeviceBase
    Private Delegate Sub DgvListMethodInvoker(ByVal p0 As Object)
    Private Delegate Sub LoadUpdateListHandler(ByVal dict As Dictionary(Of String, UpdatePackageInfo), ByVal needDispose As Boolean)
    Private Delegate Sub SetButtonEnableHandler(ByVal p0 As Boolean)
    Public Delegate Sub SetLoadingStatusHandler(ByVal blnEnable As Boolean)
    Private Delegate Sub UpdatePackageRowHandler(ByVal p0 As UpdatePackageInfo)
    Private Delegate Sub SetRowTextHandler(ByVal p0 As tbDataGridViewRow, ByVal p1 As String)
    Private Delegate Sub SetControlsEnableHandler(ByVal p0 As Boolean)
    Private Delegate Sub SetRowIconHandler(ByVal p0 As tbDataGridViewRow, ByVal p1 As Image)
End Class
Public Class DataGridViewRowComparer
    Implements IComparer(Of DataGridViewRow)

    ''' <summary>
    ''' Only SortType.ASC yields ascending order; every other value makes Compare reverse it.
    ''' </summary>
    Private sort As SortType
    ''' <summary>
    ''' Rows are ordered purely by their current position in the grid, not by any cell value.
    ''' </summary>
    Public Function Compare(ByVal x As DataGridViewRow, ByVal y As DataGridViewRow) As Integer Implements System.Collections.Generic.IComparer(Of System.Windows.Forms.DataGridViewRow).Compare
        Dim result As Integer = 0
        If Me.sort = SortType.ASC Then
            result = x.Index.CompareTo(y.Index)
        Else
            ' Swapping the operands inverts the order: for indices 2 and 5 this compares 5 to 2,
            ' returns a positive number, and places row 5 before row 2.
            result = y.Index.CompareTo(x.Index)
        End If
        Return result
    End Function
End Class
End Namespace
