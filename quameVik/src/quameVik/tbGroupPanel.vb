' Paints a flow-layout panel with a caption at a settable offset, followed by a dashed rule
' running to the right edge. Changing the caption or its offset invalidates the panel, so the next
' paint picks up the new values. The pen is built once in the constructor and reused by every
' paint.
Namespace quameVik
    Public Class tbGroupPanel
        Inherits FlowLayoutPanel
        Public Property GroupName() As String
            Get
                Return m_GroupName
            End Get
            Set(ByVal value As String)
                m_GroupName = value
                Me.Invalidate()
            End Set
        End Property
        Private m_GroupName As String = ""
        Public Property GroupNameOffset() As Point
            Get
                Return m_GroupNameOffset
            End Get
            Set(ByVal value As Point)
                m_GroupNameOffset = value
                Me.Invalidate()
            End Set
        End Property
        Private m_GroupNameOffset As Point = Point.Empty
        Sub New()
            Me.Size = New Size(600, 135)
            m_LinePen = New Pen(Color.FromArgb(196, 201, 206), 1.0F)
            m_LinePen.DashCap = Drawing2D.DashCap.Triangle
            m_LinePen.DashStyle = Drawing2D.DashStyle.DashDotDot
            ' Assigning a dash pattern makes GDI+ switch the style to Custom, so this gives equal
            ' 4-unit dashes and gaps.
            m_LinePen.DashPattern = New Single() {4.0F, 4.0F, 4.0F, 4.0F}
        End Sub
        Private m_LinePen As Pen = Nothing
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)

            '/ draw background 
            Dim g As Graphics = e.Graphics
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            ' The whole client area is refilled first, so the caption and line from the previous
            ' paint are covered.
            g.FillRectangle(Welmero.Components.GuiHelper.GetCacheBrush(Me.BackColor), Me.ClientRectangle)

            '/ draw the GroupName
            Welmero.Components.GuiHelper.DrawText(g, m_GroupName, Me.Font, New Rectangle(m_GroupNameOffset.X, m_GroupNameOffset.Y, 200, 30), Me.ForeColor, Color.Transparent, ContentAlignment.TopLeft)
            ' The line starts 10 pixels past the measured text and sits at half its height. With
            ' offset (5,8) and text measuring 60x14, it runs from x=75 to Width-5 at y=15.
            Dim size = g.MeasureString(m_GroupName, Me.Font)

            '/ draw the split line
            g.DrawLine(m_LinePen, m_GroupNameOffset.X + size.Width + 10, m_GroupNameOffset.Y + size.Height / 2, Me.Width - m_GroupNameOffset.X, m_GroupNameOffset.Y + size.Height / 2)
        End Sub
    End Class
End Namespace
