' Owner-drawn control that paints, left to right and vertically centered, a signal icon, then
' either a supplied context image or the carrier text, then a second signal icon. The IsFSO flag
' picks both the icon pair (the plain or the light resources) and which font and brush draw the
' text. IsX2 halves the context image's layout size. CarrierText, ContextImage and TextFont
' repaint the control when set, and TextFont rebuilds the three cached fonts that OnPaint reads.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Welmero.Components

Namespace quameVik
Public Class CarrierPreview
    Inherits Control

    Private _Text As String
    Private _ContextImage As Image
    Private _IsFSO As Boolean
    Private _IsX2 As Boolean

    ''' <summary>
    ''' OnPaint reads these brushes and fonts. The TextFont setter disposes the fonts and then
    ''' replaces them.
    ''' </summary>
    Private _TextBrush As SolidBrush
    Private _TextBrushSecond As SolidBrush
    Private _TextFont As Font
    Private _TextFontSecond As Font
    Private _TextFontFixed As Font
    Private _ContextTextFont As String

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim img As Image
        Dim imgX2 As Image

        ' PADDING is the left inset of the first icon and SPACE is the gap between that icon and
        ' the text. The gap before the second icon is the literal 6 in the X3 computation.
        Const PADDING As Integer = 12
        Const SPACE As Integer = 3
        Dim x As Integer
        Dim y As Integer
        Dim X2 As Integer
        Dim Y2 As Integer
        Dim X3 As Integer
        Dim Y3 As Integer
        Dim rectText As Rectangle

        If Me._IsFSO Then
            img = My.Resources.tool_2G_signal
            imgX2 = My.Resources.tool_3G_signal
        Else
            img = My.Resources.tool_2G_signal_light
            imgX2 = My.Resources.tool_3G_signal_light
        End If
        ' Vertical centering: a height of 30 and an icon 16 high give (30-16)/2+2 = 9, which puts
        ' the first icon 2 pixels below true center. CInt rounds halves to even, so 7.5 becomes 8.
        y = CInt((Me.Height - img.Height) / 2 + 2)
        Y3 = CInt((Me.Height - imgX2.Height) / 2)

        MyBase.OnPaint(e)
        Me.DoubleBuffered = True
        e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic

#Region "calculator image & text position"
        e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        Dim bounds As SizeF
        ' The layout size is the measured text when no context image is set, and the image's own
        ' size otherwise.
        If Me._ContextImage Is Nothing Then
            bounds = e.Graphics.MeasureString(Me._Text, Me._TextFont)
        Else
            bounds = Me._ContextImage.Size
            ' if this image is X2, the bounds size must be half.
            If Me.IsX2 Then
                bounds.Width /= 2
                bounds.Height /= 2
            End If
        End If

        ' Worked layout for an icon 16 wide, bounds of 20x10 and a control 30 high: x = 12, X2 =
        ' 12+16+3 = 31, Y2 = 10, X3 = 31+20+6 = 57. The second icon therefore follows the text or
        ' image.
        x = PADDING
        X2 = x + img.Width + SPACE
        Y2 = CInt((Me.Height - bounds.Height) / 2)
        X3 = CInt(X2 + bounds.Width + 6)
        rectText = New Rectangle(X2, Y2, CInt(bounds.Width), CInt(bounds.Height))
#End Region

#Region "draw context"
        GuiHelper.DrawImage(e.Graphics, New Rectangle(x, y, img.Width, img.Height), New tbSplitStructure(1), img, True, MouseStates.MouseLeave, ImageState.OneState)

        If Me._ContextImage IsNot Nothing Then
            ' The whole source image is scaled into rectText, so an X2 image draws at half its
            ' pixel size.
            e.Graphics.DrawImage(Me._ContextImage, rectText, New Rectangle(0, 0, Me._ContextImage.Size.Width, Me._ContextImage.Size.Height), GraphicsUnit.Pixel)
        ElseIf Me._IsFSO Then
            ' Text is drawn 2 pixels below the top of the measured rectangle, and IsFSO chooses
            ' the font and brush pair.
            e.Graphics.DrawString(Me._Text, Me._TextFont, Me._TextBrush, rectText.Left, rectText.Top + 2)
        Else
            e.Graphics.DrawString(Me._Text, Me._TextFontSecond, Me._TextBrushSecond, rectText.Left, rectText.Top + 2)
        End If

        GuiHelper.DrawImage(e.Graphics, New Rectangle(X3, Y3, imgX2.Width, imgX2.Height), New tbSplitStructure(1), imgX2, True, MouseStates.MouseLeave, ImageState.OneState)
#End Region

    End Sub

    ''' <summary>
    ''' This setter and the IsFSO setter do not call Invalidate, so a change shows only at the next
    ''' repaint.
    ''' </summary>
    Public Property IsX2() As Boolean
        Set(ByVal value As Boolean)
            Me._IsX2 = value
        End Set
        Get
            Return Me._IsX2
        End Get
    End Property

    Public Property CarrierText() As String
        Set(ByVal value As String)
            Me._Text = value
            Me.Invalidate()
        End Set
        Get
            Return Me._Text
        End Get
    End Property

    Public Property ContextImage() As Image
        Set(ByVal value As Image)
            Me._ContextImage = value
            Me.Invalidate()
        End Set
        Get
            Return Me._ContextImage
        End Get
    End Property

    Public Property IsFSO() As Boolean
        Set(ByVal value As Boolean)
            Me._IsFSO = value
        End Set
        Get
            Return Me._IsFSO
        End Get
    End Property

    ''' <summary>
    ''' Stores the family name and rebuilds all three fonts at 11 pixels. If a font cannot be built
    ''' from the given name, the Catch builds all three from LanguageInterface.DefaultFont. The old
    ''' fonts are disposed first, so they must already exist when this setter runs.
    ''' </summary>
    Public Property TextFont() As String
        Set(ByVal value As String)
            Me._ContextTextFont = value
            Me._TextFontFixed.Dispose()
            Me._TextFont.Dispose()
            Me._TextFontSecond.Dispose()
            Try
                Me._TextFontFixed = New Font(Me._ContextTextFont, 11, GraphicsUnit.Pixel)
                Me._TextFont = New Font(Me._ContextTextFont, 11, GraphicsUnit.Pixel)
                Me._TextFontSecond = New Font(Me._ContextTextFont, 11, GraphicsUnit.Pixel)
            Catch ex As Exception
                Me._TextFontFixed = New Font(Welmero.CoreFoundation.LanguageInterface.DefaultFont, 11, GraphicsUnit.Pixel)
                Me._TextFont = New Font(Welmero.CoreFoundation.LanguageInterface.DefaultFont, 11, GraphicsUnit.Pixel)
                Me._TextFontSecond = New Font(Welmero.CoreFoundation.LanguageInterface.DefaultFont, 11, GraphicsUnit.Pixel)
            End Try
            Me.Invalidate()
        End Set
        Get
            Return Me._ContextTextFont
        End Get
    End Property
End Class
End Namespace
