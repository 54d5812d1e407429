' A radio-button-based tile that paints a checked or hover background, an icon and centered text,
' and tracks hover and press state for a separate button area. Mouse handlers update the
' whole-tile state and the button-area state, and each change repaints through Invalidate. Text,
' font, padding and size changes feed CalculateTextSplitLine or RecalculateRectangle, which set
' the rectangles and overflow flag that OnPaint and the tooltip read. A click that follows the
' last one within the system double-click time also raises a double click.
Imports System.Drawing.Drawing2D
Imports Welmero.Components

Namespace quameVik
    Partial Public Class AppItemRecom
        Inherits RadioButton
        Implements IGroupName

        Private _Icon As Image
        Private _Text As String
        ''' <summary>
        ''' Whole-tile hover state: Hover while the pointer is over the control, Normal after it
        ''' leaves.
        ''' </summary>
        Private _Identifier As String
        Private _TextFont As Font
        Private _MouseState As MouseStates
        Private CheckedImage As Image
        ''' <summary>
        ''' State of the area inside ButtonRect, kept apart from _MouseState: Normal, Hover, Down
        ''' after a left press, Up after a release inside it.
        ''' </summary>
        Private _ButtonMouseState As MouseStates
        Private _IconSize As Size
        Private _BackgroundSplit As tbSplitStructure
        Private TooltipMgr As ToolTip
        ''' <summary>
        ''' Set by CalculateTextSplitLine; when True, hovering shows the full text in a tooltip.
        ''' </summary>
        Private IsTextOverFlow As Boolean
        Private _TextSize As Size
        Private IconRect As Rectangle
        Private TextRect As Rectangle
        Private ButtonRect As Rectangle
        Private IconX As Integer
        Private IconY As Integer
        Private _ButtonText As String
        ''' <summary>
        ''' Tick count of the previous click, used by OnClick to detect double clicks.
        ''' </summary>
        Private LastClickTime As Integer

        Public Shadows Property Text As String
            Get
                Return _Text
            End Get
            Set(value As String)
                _Text = value
                CalculateTextSplitLine()
            End Set
        End Property

        Public Property ButtonText As String
            Get
                Return _ButtonText
            End Get
            Set(value As String)
                _ButtonText = value
                Invalidate()
            End Set
        End Property

        Public Property Icon As Image
            Get
                Return _Icon
            End Get
            Set(value As Image)
                _Icon = value
                Invalidate()
            End Set
        End Property

        Public Property Identifier As String
            Get
                Return _Identifier
            End Get
            Set(value As String)
                _Identifier = value
                Invalidate()
            End Set
        End Property

        Public Property CheckedBackground As Image
        Public Property UnCheckHover As Image

        Protected Overrides Sub OnClick(e As System.EventArgs)
            Dim tickNow As Double = Environment.TickCount

            ' With a 500 ms double-click time, clicks at 1000 and 1400 give 400 <= 500, so
            ' OnDoubleClick runs; a third click at 1700 gives 300 and fires again, because each
            ' click resets LastClickTime.
            If tickNow - LastClickTime <= SystemInformation.DoubleClickTime Then
                LastClickTime = CInt(tickNow)
                OnDoubleClick(e)
            Else
                LastClickTime = CInt(tickNow)
            End If

            ' The base click still runs after a double click, so every click reaches Click
            ' handlers.
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)

            If e.Button = MouseButtons.Left Then
                If ButtonRect.Contains(e.Location) Then
                    _ButtonMouseState = MouseStates.Down
                    Invalidate()
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)

            ' A release inside the button area after a press there leaves it Up; any other release
            ' returns a non-Normal state to Normal.
            If _ButtonMouseState = MouseStates.Down AndAlso ButtonRect.Contains(e.Location) Then
                _ButtonMouseState = MouseStates.Up
                Invalidate()
            ElseIf _ButtonMouseState <> MouseStates.Normal Then
                _ButtonMouseState = MouseStates.Normal
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            MyBase.OnMouseEnter(e)

            If Not DesignMode AndAlso IsTextOverFlow Then
                If TooltipMgr Is Nothing Then
                    TooltipMgr = New ToolTip()
                End If
                ' The tooltip is placed 25 pixels above the top of the text rectangle and is
                ' created once, on first use.
                TooltipMgr.Show(Text, Me, New Point(TextRect.Left, TextRect.Top - 25))
            End If

            If _MouseState <> MouseStates.Hover Then
                _MouseState = MouseStates.Hover
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)

            Dim bNeedInvalidate As Boolean = False
            If ButtonRect.Contains(e.Location) Then
                ' Only Normal becomes Hover, so moving inside the area keeps a Down or Up state.
                If _ButtonMouseState = MouseStates.Normal Then
                    _ButtonMouseState = MouseStates.Hover
                    bNeedInvalidate = True
                End If
            ElseIf _ButtonMouseState <> MouseStates.Normal Then
                _ButtonMouseState = MouseStates.Normal
                bNeedInvalidate = True
            End If

            If _MouseState <> MouseStates.Hover Then
                _MouseState = MouseStates.Hover
                bNeedInvalidate = True
            End If

            If bNeedInvalidate Then
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)

            If Not DesignMode AndAlso IsTextOverFlow Then
                If TooltipMgr IsNot Nothing Then
                    TooltipMgr.Hide(Me)
                End If
            End If

            If _MouseState <> MouseStates.Normal Then
                _MouseState = MouseStates.Normal
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' The base control is disposed first, then the tooltip this control created.
            MyBase.Dispose(disposing)
            If disposing AndAlso TooltipMgr IsNot Nothing Then
                TooltipMgr.Dispose()
            End If
        End Sub

        Protected Overrides Sub OnPaddingChanged(e As System.EventArgs)
            MyBase.OnPaddingChanged(e)
            RecalculateRectangle()
        End Sub

        Protected Overrides Sub OnFontChanged(e As System.EventArgs)
            MyBase.OnFontChanged(e)
            CalculateTextSplitLine()
        End Sub

        Protected Overrides Sub OnResize(e As System.EventArgs)
            MyBase.OnResize(e)
            Me.RecalculateRectangle()
        End Sub

        Private Sub CalculateTextSplitLine()
            Dim textSize As Size = TextRenderer.MeasureText(Text, Font)
            ' Overflow is judged against the current TextRect, so the result is only as current as
            ' the last rectangle calculation; with a width of 100, text measuring 103 gives 100
            ' and fits, while 104 overflows.
            If textSize.Width - 3 > TextRect.Width Then
                IsTextOverFlow = True
            Else
                IsTextOverFlow = False
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.Clear(Color.Transparent)

            If Checked Then
                If CheckedBackground IsNot Nothing Then
                    ' The checked image is drawn over the normal background; without one, a solid
                    ' color fills the whole client area and the background is not painted.
                    OnPaintBackground(e)
                    GuiHelper.DrawImage(g, ClientRectangle, _BackgroundSplit, CheckedBackground, Enabled, MouseStates.Normal, ImageState.OneState)
                Else
                    g.FillRectangle(GuiHelper.GetCacheBrush(Color.FromArgb(125, 188, 225)), ClientRectangle)
                End If
            Else
                OnPaintBackground(e)
                If _MouseState = MouseStates.Hover AndAlso UnCheckHover IsNot Nothing Then
                    GuiHelper.DrawImage(g, ClientRectangle, _BackgroundSplit, UnCheckHover)
                End If
            End If

            If _Icon IsNot Nothing Then
                GuiHelper.DrawImage(g, IconRect, tbSplitStructure.Empty, _Icon, Enabled)
            Else
                ' Without an icon, a built-in resource image is drawn in its place.
                Dim defaultIcon As Image = My.Resources.app_icon_57_white
                GuiHelper.DrawImage(g, IconRect, tbSplitStructure.Empty, defaultIcon, Enabled)
            End If

            GuiHelper.DrawText(g, Text, Font, TextRect, ForeColor, Color.Transparent, ContentAlignment.TopCenter, Enabled, True, True)
        End Sub

        Public Property GroupName As String Implements IGroupName.GroupName
    End Class
End Namespace
