' Abstract base for a lyrics renderer that holds the shared drawing state: font, four text
' colours, outline pens, background colour and opacities. Callers set this state through
' properties and setter methods. Subclasses implement resizing, hit testing, loading lyrics,
' tracking progress and drawing. They render into mBitmap through mGraphic and hand finished
' images to listeners through the BackgroundImageUpdate event. Font size and client height are
' tied by the ratio cHeight to cFontSize, converted one way by UpdateFontSize and back by
' UpdateRectangle.
Imports Welmero.AppUnion

Namespace quameVik
Public MustInherit Class LyricsDrawBase
    Implements IDisposable

    Public Event BackgroundImageUpdate As BackgroundImageUpdateHandler
    Public Event BackgroundImageCheck As BackgroundImageCheckHandler

    Public MustOverride Sub OnResize(ByVal rect As Rectangle)
    Public MustOverride Function OnMouseEnter(ByVal pos As Point) As Boolean
    Public MustOverride Sub LyricsChange(ByVal lrcFile As String, Optional ByVal strTitle As String = "", Optional ByVal strSinger As String = "")


    Public MustOverride Sub PositionChange(ByVal pos As Double)
    Public MustOverride Sub ShowLrc(Optional ByVal blnAlwayShowBg As Boolean = False)


#Region "变量定义"
    Protected Const MoveWidth As Integer = 15
    ''' <summary>
    ''' Reference pair for scaling: a font of cFontSize points corresponds to cHeight pixels of
    ''' client height, so every pixel of height is worth 48/180 of a point.
    ''' </summary>
    Protected Const cHeight As Integer = 180
    Protected Const cFontSize As Integer = 48

    '背景及字体透明度
    Public mOpacityFont As Byte = 235
    Public mOpacityBackground As Byte = 80

    Protected mBitmap As Bitmap
    Protected mGraphic As Graphics
    Public mFont As Font = New Font(My.Resources.IniFonts, cFontSize, FontStyle.Bold)
    '字体颜色
    Public mDarkColor As Color = Color.Red
    Public mDarkColorPlay As Color = Color.Orange
    Public mLightColor As Color = Color.LightBlue
    Public mLightColorPlay As Color = Color.LightYellow

    '字体边框(阴影)
    Public mShadow As Boolean = True
    Protected mShadowWidth As Integer = 2
    Protected mShadowPenStep As Single = 0.5F
    Public mShadowPenColor As Color = Color.Black
    Protected mShadowOffset As PointF = New Point(0, 0)
    ''' <summary>
    ''' Owned by this class: ClearPens disposes every pen in the list and empties it, so code that
    ''' rebuilds outline pens should call it first to avoid leaking the old ones.
    ''' </summary>
    Protected mShadowPens As New List(Of Pen)

    '背景
    Public mBackground As Boolean = True
    Public mBackgroundColor As Color = Color.DimGray
    Protected mBackgroundBrush As Brush

    Protected mClientRect As Rectangle
    Protected mBolderWidth As Integer = 5

    Protected mLyrics As LyricsAnalysis
    ''' <summary>
    ''' 锁定不显示背景及歌词
    ''' </summary>
    Protected mLockShowLrc As Boolean = False

    '歌词播放进度百分比
    Protected mPlayPercent As Single = 0.0
    ''' <summary>
    ''' Starts at -1 with a zero percent, values that subclasses update from PositionChange.
    ''' </summary>
    Protected mPlayIndex As Integer = -1

    Private mLockLrc As Boolean = False

#End Region

#Region "属性定义"
    Public Property Font() As Font
        Get
            Return mFont
        End Get
        Set(ByVal value As Font)
            ' Assigning Nothing is ignored, so the previous font stays in use and mFont is not
            ' cleared through this property.
            If value IsNot Nothing Then
                mFont = value
            End If
        End Set
    End Property
    Public Property FontDarkColor() As Color
        Get
            Return mDarkColor
        End Get
        Set(ByVal value As Color)
            mDarkColor = value
        End Set
    End Property
    Public Property FontDarkColorPlay() As Color
        Get
            Return mDarkColorPlay
        End Get
        Set(ByVal value As Color)
            mDarkColorPlay = value
        End Set
    End Property
    Public Property FontLightColor() As Color
        Get
            Return mLightColor
        End Get
        Set(ByVal value As Color)
            mLightColor = value
        End Set
    End Property
    Public Property FontLightColorPlay() As Color
        Get
            Return mLightColorPlay
        End Get
        Set(ByVal value As Color)
            mLightColorPlay = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to the shadow flag, so turning the outline on or off and changing its colour share the
    ''' shadow fields.
    ''' </summary>
    Public Property ShowBolder() As Boolean
        Get
            Return mShadow
        End Get
        Set(ByVal value As Boolean)
            mShadow = value
        End Set
    End Property
    Public Property BolderColor() As Color
        Get
            Return mShadowPenColor
        End Get
        Set(ByVal value As Color)
            mShadowPenColor = value
        End Set
    End Property
    Public Property ShowBackground() As Boolean
        Get
            Return mBackground
        End Get
        Set(ByVal value As Boolean)
            mBackground = value
        End Set
    End Property
    Public Property BackgroundColor() As Color
        Get
            Return mBackgroundColor
        End Get
        Set(ByVal value As Color)
            mBackgroundColor = value
        End Set
    End Property
    Public Property OpacityFont() As Byte
        Get
            Return mOpacityFont
        End Get
        Set(ByVal value As Byte)
            mOpacityFont = value
        End Set
    End Property
    Public Property OpacityBackground() As Byte
        Get
            Return mOpacityBackground
        End Get
        Set(ByVal value As Byte)
            mOpacityBackground = value
        End Set
    End Property
    Public Property LockLrc() As Boolean
        Get
            Return mLockLrc
        End Get
        Set(ByVal value As Boolean)
            mLockLrc = value
        End Set
    End Property
    ''' <summary>
    ''' Removes the border on both sides from the height, then scales by cFontSize/cHeight. A height
    ''' of 190 with border 5 gives (190-10)*48/180 = 48 points, and a height of 100 gives 24.
    ''' Results outside 16 to 96 are dropped, leaving both the font and the saved setting unchanged.
    ''' </summary>
    Public Sub UpdateFontSize(ByVal rect As Rectangle)
        Dim fontSizeVal As Integer
        fontSizeVal = (CInt(rect.Height) - (mBolderWidth * 2)) * cFontSize / cHeight
        If (fontSizeVal >= 16) AndAlso (fontSizeVal <= 96) Then
            '保存歌词字体大小
            IniSetting.SetLyricsFontSize(fontSizeVal.ToString())
            ' Family and style are kept and only the size changes.
            mFont = New Font(mFont.FontFamily, CSng(fontSizeVal), mFont.Style)
        End If
    End Sub
    ''' <summary>
    ''' Inverse of UpdateFontSize: size 24 sets the client height to 24*180/48 = 90 and returns 100,
    ''' the height including both borders. Only the height of the client rectangle is touched.
    ''' </summary>
    Public Function UpdateRectangle(ByVal intFontSize As Integer) As Integer
        mClientRect.Height = CInt(intFontSize * cHeight / cFontSize)
        Return (mClientRect.Height + (mBolderWidth * 2))
    End Function
#End Region

#Region "功能函数"
    Public Sub SetFontColor(ByVal lightColor As Color, ByVal darkColor As Color, ByVal lightPlayColor As Color, ByVal darkPlayColor As Color)
        mDarkColor = darkColor
        mLightColor = lightColor
        mDarkColorPlay = darkPlayColor
        mLightColorPlay = lightPlayColor
    End Sub
    Public Sub SetFontBolderColor(ByVal bolderColor As Color)
        mShadowPenColor = bolderColor
    End Sub
    Public Sub SetFontFamily(ByVal familyName As String)
        mFont = New Font(familyName, mFont.Size, mFont.Style)
    End Sub
    Public Sub SetFontSize(ByVal fontSize As Integer)
        mFont = New Font(mFont.FontFamily, CSng(fontSize), mFont.Style)
    End Sub
    Public Sub SetBackgroundColor(ByVal bgColor As Color)
        ' Keeps the current alpha and takes only the red, green and blue values, so a caller
        ' cannot change the background transparency here.
        mBackgroundColor = Color.FromArgb(mBackgroundColor.A, bgColor.R, bgColor.G, bgColor.B)
    End Sub

    Protected Sub OnBackgroundImageUpdate(ByVal bmp As Bitmap, ByVal opacity As Double)
        RaiseEvent BackgroundImageUpdate(bmp, opacity)
    End Sub
    ''' <summary>
    ''' Starts as False, so with no handler attached the check reports False. A handler can change
    ''' the result only if the delegate receives the flag by reference.
    ''' </summary>
    Protected Function OnBackgroundImageCheck() As Boolean
        Dim bImage As Boolean = False
        RaiseEvent BackgroundImageCheck(bImage)
        Return bImage
    End Function

    ''' <summary>
    ''' Each pen is disposed before the list is cleared, so no pen stays reachable after its handle
    ''' is released.
    ''' </summary>
    Protected Sub ClearPens()
        For Each pen As Pen In mShadowPens
            pen.Dispose()
        Next
        mShadowPens.Clear()
    End Sub

    ''' <summary>
    ''' The Graphics object is disposed before the bitmap it draws on, and the pens after that. Any
    ''' exception is caught and discarded, which means a failure partway through skips the remaining
    ''' steps silently.
    ''' </summary>
    Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
        Try
            mGraphic.Dispose()
            mBitmap.Dispose()
            ClearPens()
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
End Namespace
