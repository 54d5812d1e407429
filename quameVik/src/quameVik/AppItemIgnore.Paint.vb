Namespace quameVik
Partial Public Class AppItemIgnore

    ''' <summary>An item of the ignore list (frmUpdateIgnore): the app's icon and name over a button that takes it back.</summary>
    Public Sub New(ByVal text As String, ByVal buttonText As String, ByVal identifier As String, ByVal icon As Image)
        MyBase.New()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent
        m_btnImg = My.Resources.btn_4_blue
        m_btnSplit = New Welmero.Components.tbSplitStructure(6, 6, 6, 6)
        m_btnImgSize = New Size(60, 22)
        m_btnTextFont = Me.Font
        m_shadImg = My.Resources.icon_shadow_iphone
        m_text = text
        m_btnText = buttonText
        m_identifier = identifier
        m_icon = icon
        Me.Size = New Size(90, 120)
        UpdatePaint()
        CheckTextOverflow()
    End Sub

    ''' <summary>Lays out icon (57x57, centred at the top), its shadow under it, the title line and the button at the bottom.</summary>
    Private Sub UpdatePaint()
        Dim rc As Rectangle = Me.ClientRectangle
        Dim pad As Padding = Me.Padding
        Dim iconSize As Integer = 57
        m_imgRect = New Rectangle(rc.Left + pad.Left + (rc.Width - pad.Horizontal - iconSize) \ 2, rc.Top + pad.Top, iconSize, iconSize)
        If m_shadImg IsNot Nothing Then
            m_shadImgRect = New Rectangle(m_imgRect.Left + (iconSize - m_shadImg.Width) \ 2, m_imgRect.Bottom - m_shadImg.Height \ 2, m_shadImg.Width, m_shadImg.Height)
        End If
        Dim textHeight As Integer = TextRenderer.MeasureText("Ag", Me.Font).Height
        m_textRect1 = New Rectangle(rc.Left + pad.Left, m_imgRect.Bottom + 4, rc.Width - pad.Horizontal, textHeight)
        m_btnRect = New Rectangle(rc.Left + pad.Left + (rc.Width - pad.Horizontal - m_btnImgSize.Width) \ 2 + m_btnOffset.Width, m_textRect1.Bottom + 4 + m_btnOffset.Height, m_btnImgSize.Width, m_btnImgSize.Height)
        Invalidate()
    End Sub

End Class
End Namespace
