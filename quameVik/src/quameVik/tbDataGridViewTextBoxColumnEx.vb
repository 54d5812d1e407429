' Defines a grid column that creates tbDataGridViewTextBoxCellEx cells and exposes its template as
' that type.
Imports Welmero.Components

Namespace quameVik
Public Class tbDataGridViewTextBoxColumnEx
    Inherits tbDataGridViewTextBoxColumn

    Protected Overrides Function NewCellTemplate() As DataGridViewCell
        Return New tbDataGridViewTextBoxCellEx()
    End Function

    ''' <summary>
    ''' Gets or sets the cell template.
    ''' </summary>
    Public Overloads Property CellTemplate As tbDataGridViewTextBoxCellEx
        Get
            ' CType throws InvalidCastException if the base template is some other cell type;
            ' Nothing passes through.
            Return CType(MyBase.CellTemplate, tbDataGridViewTextBoxCellEx)
        End Get
        Set(ByVal value As tbDataGridViewTextBoxCellEx)
            MyBase.CellTemplate = value
        End Set
    End Property


    ''' <summary>
    ''' Copies the header text, selected header index and tbCellStyleOther on top of what tbClone
    ''' copies.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim dataGridViewColumn As tbDataGridViewTextBoxColumnEx = New tbDataGridViewTextBoxColumnEx()
        MyBase.tbClone(dataGridViewColumn)
        dataGridViewColumn.HeaderText = Me.HeaderText
        dataGridViewColumn.SelectHeaderIndex = Me.SelectHeaderIndex
        dataGridViewColumn.tbCellStyleOther = tbCellStyleOther
        Return dataGridViewColumn
    End Function

End Class
End Namespace
