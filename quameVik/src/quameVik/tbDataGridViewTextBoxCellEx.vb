' Implements a grid text cell that turns mouse activity over two button areas, Info and
' cracked-info, into hover feedback, tooltips and click notifications on the owning grid. A left
' press records the area under the pointer. A move updates the hovered area, cursor and tooltip. A
' release raises a click only when it lands on the area that was pressed. Leaving the cell clears
' both states. Every hit test goes through HitTestButton. The handlers cast the owning grid to
' tbDataGridViewEx, so the cell must live in that grid type.
Imports Welmero.Components

Namespace quameVik
Public Class tbDataGridViewTextBoxCellEx
    Inherits tbDataGridViewTextBoxCell

    ''' <summary>
    ''' Checked against points in the grid's client coordinates, not cell-relative ones; an empty
    ''' rectangle matches no point.
    ''' </summary>
    Private btnInfoBounds As Rectangle
    Private mCrakedInfoBounds As Rectangle
    Private iconMini As Image

    Private _ShowIconInfo As Boolean
    Private _DrawIconTranslucent As Boolean
    Private mButtonVisible As Boolean

    Private _CrackedInfo As Welmero.CoreFoundation.CrakedInfo

    ''' <summary>
    ''' Area under the left-button press, kept until release or leave, so a click needs press and
    ''' release on the same area.
    ''' </summary>
    Private mPressedButton As CellButtonStyle
    ''' <summary>
    ''' Last hovered area; move compares against it so tooltip, cursor and repaint change only when
    ''' the area changes.
    ''' </summary>
    Private mHoveredButton As CellButtonStyle

    ''' <summary>
    ''' 每行只有一个app_icon,灰色显示
    ''' </summary>
    Public Property tbShowIconInfo As Boolean
        Set(ByVal value As Boolean)
            _ShowIconInfo = value
            Me.Invalidate()
        End Set
        Get
            Return _ShowIconInfo
        End Get
    End Property

    Public Property tbIconTranslucent As Boolean
        Get
            Return _DrawIconTranslucent
        End Get
        Set(value As Boolean)
            _DrawIconTranslucent = value
            Me.Invalidate()
        End Set
    End Property

    Public Property CrackedInfo As Welmero.CoreFoundation.CrakedInfo
        Set(ByVal value As Welmero.CoreFoundation.CrakedInfo)
            mShowCrackedIcon = True
            _CrackedInfo = value
        End Set
        Get
            Return _CrackedInfo
        End Get
    End Property

    ''' <summary>
    ''' Copies the base state plus lines and source text; the icon flags, cracked info and button
    ''' state are not copied.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim dataGridViewCell As tbDataGridViewTextBoxCellEx = New tbDataGridViewTextBoxCellEx()

        MyBase.tbClone(dataGridViewCell)
        dataGridViewCell.SetLines(Me.tbLines)
        dataGridViewCell.SetSourceText(Me.tbSourceText)
        Return dataGridViewCell
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As DataGridViewCellMouseEventArgs)

        If e.Button = MouseButtons.Left Then
            If Me.Enabled Then
                mPressedButton = HitTestButton(e.Location)
                ' Repaints only when the press hit a button, so the pressed look can be drawn.
                If mPressedButton <> CellButtonStyle.None Then Invalidate()
            End If
        End If

        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As DataGridViewCellMouseEventArgs)
        ' The base handler runs before the click logic and also runs when the cell is disabled.
        MyBase.OnMouseUp(e)
        Dim hhKind As CellButtonStyle

        If Not Me.Enabled Then Exit Sub
        hhKind = HitTestButton(e.Location)

        With CType(DataGridView, tbDataGridViewEx)

            ' Each enabled release hides the tooltip by sending None.
            .OnShowToolTip(New CellButtonEventArgs(CellButtonStyle.None, Me))

            ' Press on Info, drag to the cracked-info area and release: the areas differ, so no
            ' click is raised.
            If hhKind = mPressedButton AndAlso mPressedButton <> CellButtonStyle.None Then
                'clicked
                .OnCellButtonClick(New CellButtonEventArgs(mPressedButton, Me))
            End If

        End With

        mPressedButton = CellButtonStyle.None
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As DataGridViewCellMouseEventArgs)
        Dim hovered As CellButtonStyle

        If Me.Enabled Then
            hovered = HitTestButton(e.Location)

            ' Skipping unchanged areas avoids a tooltip, cursor change and repaint on every mouse
            ' move.
            If hovered <> mHoveredButton Then
                mHoveredButton = hovered

                With CType(DataGridView, tbDataGridViewEx)
                    .OnShowToolTip(New CellButtonEventArgs(mHoveredButton, Me))

                    'button hovered
                    If mHoveredButton = CellButtonStyle.Info Then
                        ' The hand cursor shows only over Info; the cracked-info area and empty
                        ' space get the default cursor.
                        DataGridView.Cursor = Cursors.Hand
                    Else
                        CType(DataGridView, tbDataGridViewEx).Cursor = Cursors.Default
                    End If

                    Me.Invalidate()
                End With
            End If
        End If

        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal rowIndex As Integer)

        If Me.Enabled Then
            ' Skips the tooltip reset and repaint when nothing was hovered or pressed.
            If mHoveredButton <> CellButtonStyle.None OrElse mPressedButton <> CellButtonStyle.None Then
                mPressedButton = CellButtonStyle.None
                mHoveredButton = CellButtonStyle.None

                With CType(DataGridView, tbDataGridViewEx)
                    .OnShowToolTip(New CellButtonEventArgs(CellButtonStyle.None, Me))
                End With

                Invalidate()
            End If
        End If

        MyBase.OnMouseLeave(rowIndex)
    End Sub

    Private Function HitTestButton(ByVal p As Point) As CellButtonStyle
        ' False asks for the full cell rectangle, not the clipped visible part.
        Dim cellRect As Rectangle = DataGridView.GetCellDisplayRectangle(Me.ColumnIndex, Me.RowIndex, False)
        ' Maps the cell-relative point into grid coordinates: a cell at (100,40) and a point at
        ' (5,3) give (105,43).
        p.Offset(cellRect.X, cellRect.Y)

        ' Info is tested first, so a point inside both rectangles counts as Info.
        If btnInfoBounds.Contains(p) Then
            Return CellButtonStyle.Info
        ElseIf mCrakedInfoBounds.Contains(p) Then
            Return CellButtonStyle.CrakedInfo
        Else
            Return CellButtonStyle.None
        End If
    End Function

End Class
End Namespace
