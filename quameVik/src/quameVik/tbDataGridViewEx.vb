' A grid subclass that exposes four events, each with a public method that raises it, so its cells
' can notify the form. The edit cell calls OnCellButtonClick and OnShowToolTip with event data
' naming the cell. The collect events use their own delegates, which carry only a row index and a
' flag and no sender.
Imports Welmero.Components

Namespace quameVik
    ''' <summary>
    ''' 自定义控件
    ''' </summary>
    Public Class tbDataGridViewEx
        Inherits tbDataGridView

#Region "事件定义"
        Public Event CellButtonClick As EventHandler(Of CellButtonEventArgs)
        Public Event ShowToolTip As EventHandler(Of CellButtonEventArgs)
        Public Event ShowCollectToolTip As ShowCollectToolTipEventHandler
        Public Event CellCollectButtonClick As CellCollectButtonClickEventHandler
        ''' <summary>
        ''' 触发“CellButtonClick事件”的方法
        ''' </summary>
        ''' <param name="e">CellButtonEventArgs 包含事件数据</param>
        Public Sub OnCellButtonClick(ByVal e As CellButtonEventArgs)
            RaiseEvent CellButtonClick(Me, e)
        End Sub
        ''' <summary>
        ''' 触发“ShowToolTip事件”的方法
        ''' </summary>
        ''' <param name="e">CellButtonEventArgs 包含事件数据</param>
        Public Sub OnShowToolTip(ByVal e As CellButtonEventArgs)
            RaiseEvent ShowToolTip(Me, e)
        End Sub

        ''' <summary>
        ''' Listeners receive only the row and whether to show the tip, so they must find the cell
        ''' themselves.
        ''' </summary>
        Public Sub OnShowCollectToolTip(ByVal rowIndex As Integer, ByVal isShowTip As Boolean)
            RaiseEvent ShowCollectToolTip(rowIndex, isShowTip)
        End Sub

        Public Sub OnCollectCellButtonClick(ByVal rowIndex As Integer)
            RaiseEvent CellCollectButtonClick(rowIndex)
        End Sub
        ''' <summary>
        ''' Unlike the EventHandler events, these signatures omit the sender and event data.
        ''' </summary>
        Public Delegate Sub ShowCollectToolTipEventHandler(ByVal rowIndex As Integer, ByVal isShowTip As Boolean)
        Public Delegate Sub CellCollectButtonClickEventHandler(ByVal rowIndex As Integer)
#End Region
    End Class
End Namespace
