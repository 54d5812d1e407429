' A custom WinForms control that paints an icon with an optional shadow image, a title line and a
' small image button with its own caption. Clicking the button raises ButtonClick, which carries
' the Identifier value. A title too wide for its area shows in full as a tooltip while the mouse
' is over the control. The click and hover logic runs through m_state, a small state machine that
' the mouse handlers change and OnPaint reads to pick the button image. The layout rectangles
' drawn into are refreshed through UpdatePaint on resize and padding changes.
Imports System.Drawing.Drawing2D
Imports Welmero.Components

Namespace quameVik
Partial Public Class AppItemIgnore
    Inherits Control


#Region "属性"

    ''' <summary>用户单击时发生</summary>
    Public Event ButtonClick As EventHandler(Of AppItemEventArgs)

#Region "基本属性"

    ''' <summary>
    ''' Shadows the base Text so that each assignment also re-checks title overflow and repaints.
    ''' </summary>
    Public Shadows Property Text As String
        Get
            Return m_text
        End Get
        Set(ByVal value As String)
            m_text = value
            Me.CheckTextOverflow()
        End Set
    End Property
    Private m_text As String
    '========================================================================================
    Public Property ButtonText As String
        Get
            Return m_btnText
        End Get
        Set(ByVal value As String)
            m_btnText = value
            Invalidate()
        End Set
    End Property
    Private m_btnText As String


    Public Property Icon As Image
        Get
            Return m_icon
        End Get
        Set(ByVal value As Image)
            m_icon = value
            Invalidate()
        End Set
    End Property
    Private m_icon As Image


    Public Property IconShadow As Boolean
        Get
            Return m_iconshadow
        End Get
        Set(ByVal value As Boolean)
            m_iconshadow = value
            Invalidate()
        End Set
    End Property
    Private m_iconshadow As Boolean

    Public Property Identifier As String
        Get
            Return m_identifier
        End Get
        Set(ByVal value As String)
            m_identifier = value
            Invalidate()
        End Set
    End Property
    Private m_identifier As String

#End Region

#Region "图片"

    Private m_shadImg As Image
    ''' <summary>
    ''' Button state machine: None, then Hover on entering the button, then Click on a left press
    ''' inside it, then ClickBtn on release inside it. Leaving the button from any state resets it
    ''' to None.
    ''' </summary>
    Private m_state As MouseStates

#End Region

#Region "按钮"

    Private m_btnImg As Image
    Private m_btnImgSize As Size
    ''' <summary>
    ''' Passed with m_btnImg to GuiHelper.DrawImage, which draws the four-state button image.
    ''' </summary>
    Private m_btnSplit As tbSplitStructure
    Private m_btnToolTip As ToolTip
    Private m_btnTextFont As Font
    Private m_btnOffset As Size

#End Region

#Region "区域"
    Private m_imgRect As Rectangle
    Private m_shadImgRect As Rectangle
    Private m_btnRect As Rectangle
    Private m_textRect1 As Rectangle '绘制标题的矩形

#Region "用于计算字符是否溢出的字宽宽高的类型"
    ''' <summary>
    ''' Set only by CheckTextOverflow. It decides whether the enter and leave handlers show or hide
    ''' the title tooltip.
    ''' </summary>
    Private bWidthOverFlow As Boolean
    Private iWidthe As Integer
    Private iHeight As Integer
#End Region

#End Region

#End Region


#Region "方法"

#Region "重写父级"

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)

        ' Only a left press inside the button arms a click. Presses elsewhere leave m_state
        ' unchanged.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso Me.m_btnRect.Contains(e.Location) Then
            m_state = MouseStates.Click
            Invalidate()
        End If
        ' Every press, on the button or not, passes focus to the parent, so this control does not
        ' keep keyboard focus.
        If MyBase.Parent IsNot Nothing Then
            MyBase.Parent.Focus()
        End If
    End Sub

    '=======================================================================
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)

        ' A click fires only if the press armed Click and the release is still inside the button.
        ' Moving out in between resets the state to None through OnMouseMove, which cancels the
        ' click.
        If m_state = MouseStates.Click AndAlso m_btnRect.Contains(e.Location) Then
            m_state = MouseStates.ClickBtn
            Invalidate()
            RaiseEvent ButtonClick(Me, New AppItemEventArgs With {.SKU = Me.m_identifier})
        ElseIf m_state <> MouseStates.None Then
            m_state = MouseStates.None
            Invalidate()
        End If
    End Sub

    '====================================================================================

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        If Not Me.DesignMode AndAlso bWidthOverFlow Then
            If m_btnToolTip Is Nothing Then
                m_btnToolTip = New ToolTip()     '按钮悬停提示
            End If
            ' Shows the untruncated title 25 pixels above the top-left of the title area.
            m_btnToolTip.Show(Me.m_text, Me, New System.Drawing.Point(Me.m_textRect1.Left, Me.m_textRect1.Top - 25))
        End If
    End Sub
    '========================================= Begin该按钮实现鼠标移入移出悬停事件Code=========================================================
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)

        ' Inside the button, only None becomes Hover. This keeps Click or ClickBtn from being
        ' downgraded while the pointer moves over the pressed button.
        If Me.m_btnRect.Contains(e.Location) Then
            If m_state = MouseStates.None Then
                m_state = MouseStates.Hover
                Invalidate()
            End If
        Else
            If m_state <> MouseStates.None Then
                m_state = MouseStates.None
                Invalidate()
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        '鼠标移开时，若工具提示窗口仍未关闭，手动关闭
        If Not Me.DesignMode AndAlso bWidthOverFlow Then
            ' The tooltip is hidden only when it could have been shown, which means overflow was
            ' set on entry.
            If m_btnToolTip IsNot Nothing Then
                m_btnToolTip.Hide(Me)
            End If
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        '只释放托管资源
        If disposing Then
            ' The tooltip is created lazily, so it may not exist. It is released only on an
            ' explicit Dispose, not during finalization.
            If m_btnToolTip IsNot Nothing Then
                m_btnToolTip.Dispose()
            End If
        End If
    End Sub

    '=============================================End===========================================================================================

    Protected Overrides Sub OnPaddingChanged(ByVal e As System.EventArgs)
        MyBase.OnPaddingChanged(e)
        UpdatePaint()
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        MyBase.OnFontChanged(e)
        ' A font change alters the measured title width, so overflow is re-evaluated here and not
        ' merely repainted.
        CheckTextOverflow()
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        UpdatePaint()
    End Sub

    Private Sub CheckTextOverflow()

        Dim nTextSize As Size = TextRenderer.MeasureText(Me.m_text, Me.Font)
        ' Allows 3 pixels of slack. For example, with a 100-pixel area a measured 103 gives 100 >
        ' 100, so no overflow, while 104 gives 101 > 100, so overflow.
        If nTextSize.Width - 3 > m_textRect1.Width Then '当标题文本宽度大于标题区域的宽度
            bWidthOverFlow = True
        Else
            bWidthOverFlow = False
        End If
        Invalidate() '重新绘制

    End Sub

#End Region
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim g As Graphics
        MyBase.OnPaint(e)
        g = e.Graphics
        g.InterpolationMode = InterpolationMode.HighQualityBicubic

        If m_icon IsNot Nothing Then
            g.DrawImage(m_icon, m_imgRect, New Rectangle(0, 0, m_icon.Width, m_icon.Height), GraphicsUnit.Pixel)
            ' The shadow is drawn after the icon, so it paints over it, and only when an icon is
            ' set.
            If m_iconshadow = True Then
                g.DrawImage(m_shadImg, m_shadImgRect, New Rectangle(0, 0, m_shadImg.Width, m_shadImg.Height), GraphicsUnit.Pixel)
            End If
        End If

        GuiHelper.DrawText(g, Me.m_text, Me.Font, Me.m_textRect1, Me.ForeColor, Color.Transparent, ContentAlignment.TopLeft, Me.Enabled, True, True)
        ' m_state picks which of the four button images is drawn, and Enabled affects the
        ' appearance.
        GuiHelper.DrawImage(g, Me.m_btnRect, Me.m_btnSplit, Me.m_btnImg, Me.Enabled, Me.m_state, ImageState.FourState)
        ' The button caption is centered over the button image, in its own font.
        GuiHelper.DrawText(g, Me.m_btnText, Me.m_btnTextFont, Me.m_btnRect, Me.ForeColor, Color.Transparent, ContentAlignment.MiddleCenter)

    End Sub

#End Region

End Class
End Namespace
