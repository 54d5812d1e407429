' Event data for a sync step, carrying a position within a total, status text, a cancel flag and
' an ActionType.
Imports Welmero.Device
Imports System.Windows.Forms

Namespace Welmero.AppUnion

    Public Class SyncEventArgs
        Inherits EventArgs

        Public Property Current As Integer
        Public Property Total As Integer
        Public Property StateText As String
        Public Property Cancel As Boolean
        Public Property Action As ActionType
    End Class

End Namespace
