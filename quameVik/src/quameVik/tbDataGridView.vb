' Implements a grid cell that works as a favourite toggle button, and a matching column type. The
' cell tracks the pointer over its button region through `state`, `ismouseover` and
' `ismousepress`. It reports tooltip show/hide requests and button clicks to the owning grid,
' which it casts to tbDataGridViewEx. A click is reported only when the left button is pressed and
' then released over the button, so the mouse-down handler must run before the mouse-up handler.
' Every mouse handler does nothing while tbEnabled is False.
Namespace quameVik
#Region "列 - 媒体收藏单元格"
    Partial Public Class tbDataGridViewCollectCell
        Inherits Welmero.Components.tbDataGridViewCell
#Region "成员"
        Private m_splitter As Welmero.Components.tbSplitStructure

        ''' <summary>
        ''' Boolean fields start False, so the cell ignores all mouse input until tbEnabled is set
        ''' to True.
        ''' </summary>
        Private mbEnabled As Boolean

        Private msText As String
        Private mFontCell As Font
        Private mImage As Image
        Private mstate As Welmero.Components.ImageState

        ''' <summary>
        ''' Current button phase (Normal, Hover, Down, Up), updated by the mouse handlers alongside
        ''' the two flags below.
        ''' </summary>
        Private state As Welmero.Components.MouseStates
        ''' <summary>
        ''' Set by tbInFavourite: Selected when the item is a favourite, Normal otherwise.
        ''' </summary>
        Private m_FullMouseState As Welmero.Components.MouseStates

        Private ismouseover As Boolean
        Private ismousepress As Boolean

        Private mbIsInFavourite As Boolean
#End Region
#Region "属性"
        Public Overrides ReadOnly Property DefaultNewRowValue As Object
            Get
                ' New rows start with an empty string, consistent with ValueType being String.
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' The setter discards assignments, so the value type always stays String.
        ''' </summary>
        Public Overrides Property ValueType As System.Type
            Get
                Return GetType(String)
            End Get
            Set(ByVal value As System.Type)
            End Set
        End Property

        ''' <summary>
        ''' 按钮是否可用
        ''' </summary>
        Public Property tbEnabled() As Boolean
            Get
                Return mbEnabled
            End Get
            Set(ByVal value As Boolean)
                ' Repaints only on an actual change, so repeated assignments of the same value
                ' cost nothing.
                If mbEnabled <> value Then
                    mbEnabled = value
                    Invalidate()
                End If
            End Set
        End Property

        ''' <summary>
        ''' 单元格文本
        ''' </summary>
        Public Property tbText() As String
            Get
                Return msText
            End Get
            Set(ByVal value As String)
                ' VB string comparison treats Nothing and "" as equal, so changing Nothing to ""
                ' does not trigger a repaint.
                If msText <> value Then
                    msText = value
                    Invalidate()
                End If
            End Set
        End Property

        ''' <summary>
        ''' 收藏状态
        ''' </summary>
        Public Property tbInFavourite() As Boolean
            Get
                Return mbIsInFavourite
            End Get
            Set(ByVal value As Boolean)
                ' m_FullMouseState is updated on every assignment, even when the favourite flag
                ' itself does not change.
                If value Then
                    m_FullMouseState = Welmero.Components.MouseStates.Selected
                Else
                    m_FullMouseState = Welmero.Components.MouseStates.Normal
                End If
                If value <> mbIsInFavourite Then
                    mbIsInFavourite = value
                    Invalidate()
                End If
            End Set
        End Property
#End Region
#Region "响应事件"
        ''' <summary>
        ''' 鼠标按下
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
            If Not tbEnabled Then Return
            ' Only the left button can press the button; right or middle clicks pass straight to
            ' the base handler.
            If e.Button <> MouseButtons.Left Then Return

            ' The `state <> Down` test stops repeated down events from re-recording the press or
            ' hiding the tooltip again.
            If IsMouseOnButton(e.Location) AndAlso state <> Welmero.Components.MouseStates.Down Then
                state = Welmero.Components.MouseStates.Down
                ismousepress = True
                ' CType throws InvalidCastException if the cell is hosted in a grid that is not a
                ' tbDataGridViewEx.
                CType(DataGridView, tbDataGridViewEx).OnShowCollectToolTip(e.RowIndex, False)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>
        ''' 鼠标弹起
        ''' </summary>
        Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
            If Not tbEnabled Then Return

            ' The click is raised, and the press flag cleared, when the pointer is on the button
            ' and the press flag was recorded on mouse down.
            If ismousepress AndAlso IsMouseOnButton(e.Location) Then
                state = Welmero.Components.MouseStates.Up
                ismousepress = False
                ' The grid receives the row index and handles the click for that row.
                CType(DataGridView, tbDataGridViewEx).OnCollectCellButtonClick(e.RowIndex)
            End If
            MyBase.OnMouseUp(e)
        End Sub

        ''' <summary>
        ''' 鼠标移动
        ''' </summary>
        Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
            If Not tbEnabled Then Return

            Dim ismouseovers As Boolean = IsMouseOnButton(e.Location)
            ' The grid is notified only when the pointer crosses the button edge. Five moves
            ' inside the button therefore produce one tooltip show, not five.
            If ismouseover <> ismouseovers Then
                If ismouseovers Then
                    state = Welmero.Components.MouseStates.Hover
                    ismouseover = True
                Else
                    state = Welmero.Components.MouseStates.Normal
                    ismouseover = False
                End If
                CType(DataGridView, tbDataGridViewEx).OnShowCollectToolTip(e.RowIndex, ismouseovers)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        ''' <summary>
        ''' 鼠标离开
        ''' </summary>
        ''' <param name="rowIndex">行号</param>
        Protected Overrides Sub OnMouseLeave(ByVal rowIndex As Integer)
            If Not tbEnabled Then Return

            ' Resets only when not already Normal. `ismousepress` is left as it is.
            If state <> Welmero.Components.MouseStates.Normal Then
                state = Welmero.Components.MouseStates.Normal
                ismouseover = False
                CType(DataGridView, tbDataGridViewEx).OnShowCollectToolTip(rowIndex, False)
            End If
            MyBase.OnMouseLeave(rowIndex)
        End Sub
#End Region
    End Class
#End Region

#Region "列 - 媒体编辑按钮"
    ''' <summary>
    ''' A grid column for media edit buttons that adds only cloning to its base column.
    ''' </summary>
    Public Class tbDataGridViewMediaEditColumn
        Inherits Welmero.Components.tbDataGridViewColumn

        ''' <summary>
        ''' 拷贝
        ''' </summary>
        Public Overrides Function Clone() As Object
            Dim pDataGridViewMediaEditColumn As New tbDataGridViewMediaEditColumn
            ' tbClone copies the base column settings into the new instance, so the clone keeps
            ' this derived type.
            MyBase.tbClone(pDataGridViewMediaEditColumn)
            Return pDataGridViewMediaEditColumn
        End Function
    End Class
#End Region
End Namespace
