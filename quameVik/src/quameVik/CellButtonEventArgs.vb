' Carries the data for the grid's cell-button and tooltip events: the button style, the cell it
' came from, a collect flag and a bounds rectangle. The one-argument constructor passes the style
' on with a null cell to the overload that also takes a cell.
Imports Welmero.Components

Namespace quameVik

#Region "CellButtonEventArgs 定义"
    Partial Public Class CellButtonEventArgs
        Inherits EventArgs

        Private m_cellButton As CellButtonStyle
        Private m_cell As tbDataGridViewCell
        ''' <summary>
        ''' False unless a caller sets it, so events are non-collect by default.
        ''' </summary>
        Private m_isCollect As Boolean = False
        ''' <summary>
        ''' Stays an empty rectangle unless the raiser assigns it.
        ''' </summary>
        Private m_bound As Rectangle


        Public Property CellButton() As CellButtonStyle
            Get
                Return m_cellButton
            End Get
            Set(ByVal value As CellButtonStyle)
                m_cellButton = value
            End Set
        End Property
        Public Property Cell() As tbDataGridViewCell
            Get
                Return m_cell
            End Get
            Set(ByVal value As tbDataGridViewCell)
                m_cell = value
            End Set
        End Property

        Public Property IsCollect() As Boolean
            Get
                Return m_isCollect
            End Get
            Set(ByVal value As Boolean)
                m_isCollect = value
            End Set
        End Property

        Public Property Bound() As Rectangle
            Get
                Return m_bound
            End Get
            Set(ByVal value As Rectangle)
                m_bound = value
            End Set
        End Property
        Public Sub New(ByVal btn As CellButtonStyle)
            ' Casting Nothing to the cell type makes VB choose the overload whose second parameter
            ' is a cell.
            Me.New(btn, CType(Nothing, tbDataGridViewCell))

        End Sub
    End Class
#End Region
End Namespace
