' A grid cell that draws a centred edit image when its value is true and the mouse is over its
' row, and acts as a clickable button. The mouse handlers track the state as normal, over or down,
' and Paint uses that state to pick a frame of the image. A left press then release in the cell
' raises CellButtonClick on the owning grid. Mouse moves switch the hand cursor and raise
' ShowToolTip only when the pointer crosses the hit area. Every handler casts the grid to
' tbDataGridViewEx, so hosting this cell in any other grid throws InvalidCastException.
Imports System.ComponentModel
Imports Welmero.Components

Namespace quameVik

    Public Class tbDataGridViewEditCell
        Inherits tbDataGridViewCell

        ''' <summary>
        ''' Remembers whether the pointer was last inside the hit area, so cursor and tooltip change
        ''' only on a transition.
        ''' </summary>
        Protected mInclude As Boolean
        ''' <summary>
        ''' Chooses which image frame Paint draws.
        ''' </summary>
        Protected mMouseState As MouseStates
        Protected mImageSize As Size

        Public Overrides ReadOnly Property DefaultNewRowValue() As Object
            Get
                Return MyBase.DefaultNewRowValue
            End Get
        End Property

        ''' <summary>
        ''' Always reports Boolean and ignores assignments, matching the CBool read in Paint.
        ''' </summary>
        Public Overrides Property ValueType() As Type
            Get
                Return GetType(Boolean)
            End Get
            Set(ByVal value As Type)
            End Set
        End Property

        ''' <summary>
        ''' The location is relative to the cell, so it is offset by the display rectangle's origin
        ''' into grid coordinates before the containment test. VB turns True into -1 and False into
        ''' 0, and that number is cast to the enum. For example, a rectangle at (100,40) sized 80x24
        ''' and a location of (10,5) give (110,45), which is inside. Callers only compare the result
        ''' with None.
        ''' </summary>
        Private Function GetRelationRectangle(ByVal tPoint As Point) As CellButtonStyle
            Dim displayRectangle As Rectangle = Me.DataGridView.GetCellDisplayRectangle(Me.ColumnIndex, Me.RowIndex, False)
            Dim r As Rectangle = New Rectangle(0, 0, displayRectangle.Width, displayRectangle.Height)
            Dim rPicture As Rectangle = New Rectangle(r.Left + ((r.Width - Me.mImageSize.Width) \ 2), r.Top + ((r.Height - Me.mImageSize.Height) \ 2), Me.mImageSize.Width, Me.mImageSize.Height)
            tPoint.Offset(displayRectangle.X, displayRectangle.Y)
            Return CType(CInt(displayRectangle.Contains(tPoint)), CellButtonStyle)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then
                ' Repaints only on an actual change, so repeated presses do not invalidate again.
                If Me.mMouseState <> MouseStates.Down Then
                    Me.mMouseState = MouseStates.Down
                    Me.Invalidate()
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal rowIndex As Integer)
            MyBase.OnMouseEnter(rowIndex)
            If Me.mMouseState <> MouseStates.Over Then
                Me.mMouseState = MouseStates.Over
                Me.Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Clears mInclude so the next move into the cell counts as a fresh entry, and sends None
        ''' so listeners can hide the tooltip.
        ''' </summary>
        Protected Overrides Sub OnMouseLeave(ByVal rowIndex As Integer)
            Me.DataGridView.Cursor = Cursors.Default
            Me.mInclude = False
            CType(Me.DataGridView, tbDataGridViewEx).OnShowToolTip(New CellButtonEventArgs(CellButtonStyle.None, Me))
            MyBase.OnMouseLeave(rowIndex)
            If Me.mMouseState <> MouseStates.Normal Then
                Me.mMouseState = MouseStates.Normal
                Me.Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnMouseMove(e)
            ' The local deliberately shadows the field, so it can be compared with the stored
            ' value.
            Dim mInclude As Boolean = Me.GetRelationRectangle(e.Location) <> CellButtonStyle.None
            If mInclude <> Me.mInclude Then
                Me.mInclude = mInclude
                If Me.mInclude Then
                    Me.DataGridView.Cursor = Cursors.Hand
                Else
                    Me.DataGridView.Cursor = Cursors.Default
                End If
                ' Sends Edit both when the pointer enters and when it leaves the hit area;
                ' listeners get no flag saying which.
                CType(Me.DataGridView, tbDataGridViewEx).OnShowToolTip(New CellButtonEventArgs(CellButtonStyle.Edit, Me))
                Me.Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button = MouseButtons.Left Then
                If Me.mMouseState <> MouseStates.Normal Then
                    ' Raises a click only when the press began in this cell. A release after a
                    ' drag in from elsewhere just resets the state.
                    If Me.mMouseState = MouseStates.Down Then
                        CType(Me.DataGridView, tbDataGridViewEx).OnCellButtonClick(New CellButtonEventArgs(CellButtonStyle.Edit, Me))
                    End If
                    Me.mMouseState = MouseStates.Normal
                    Me.Invalidate()
                End If
            End If
        End Sub

        Protected Overrides Sub Paint(ByVal g As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal elementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
            MyBase.Paint(g, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
            If CBool(Me.Value) Then
                If Me.DataGridView.tbMouseHoverRowIndex = rowIndex Then
                    Dim dgv_4_edit As Image = My.Resources.dgv_4_edit
                    Dim state As ImageState = ImageState.FourState
                    ' The image is a horizontal strip of frames, so its width divided by the frame
                    ' count gives one frame. For example, an 80 px strip whose state converts to 4
                    ' gives 20 px frames.
                    Dim frameWidth As Integer = dgv_4_edit.Width \ CInt(state)
                    ' Centres the frame. For example, a 100x30 cell and a 20x16 frame give an
                    ' offset of (40,7).
                    Dim rectD As Rectangle = New Rectangle(cellBounds.Left + ((cellBounds.Width - frameWidth) \ 2), cellBounds.Top + ((cellBounds.Height - dgv_4_edit.Height) \ 2), frameWidth, dgv_4_edit.Height)
                    GuiHelper.DrawImage(g, rectD, tbSplitStructure.Empty, dgv_4_edit, True, Me.mMouseState, state)
                End If
            End If
        End Sub
    End Class
End Namespace
