' Declares two private delegate types for frmVideoConvert; each returns a tbDataGridViewRow, one
' from a string id and one from a MediaConvertInfo.
Imports Welmero.CoreFoundation

Namespace quameVik

Partial Public Class frmVideoConvert
    Inherits frmDeviceBase

    Private Delegate Function GetRowByIdHandler(ByVal id As String) As Welmero.Components.tbDataGridViewRow
    Private Delegate Function AddRowHandler(ByVal info As MediaConvertInfo) As Welmero.Components.tbDataGridViewRow

End Class

End Namespace
