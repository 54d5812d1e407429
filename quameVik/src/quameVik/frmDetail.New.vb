Imports Welmero.Components

Namespace quameVik
Partial Public Class frmDetail

    ''' <summary>The detail window of the rows of table (its "key" and "value" columns), owned by the main window.</summary>
    Public Sub New(ByVal application As IApplication, ByVal table As DataTable)
        MyBase.New()
        InitializeComponent()
        Me.DataTable_Detail = table
    End Sub

End Class
End Namespace
