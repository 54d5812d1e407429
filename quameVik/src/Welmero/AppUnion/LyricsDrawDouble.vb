' Draws a two-line karaoke lyric display. Each line lives in a pair of off-screen bitmaps: one in
' the normal gradient and one in the "played" gradient. Each frame, ShowLrc builds mBitmap by
' copying the played width from one bitmap and the rest from the other, then passes the result to
' OnBackgroundImageUpdate. PositionChange turns a playback time into a lyric item, moves lines
' between the two slots and sets the play percent. Lines take turns in the top and bottom slots,
' and mLineIndex counts the items loaded so far. The buffers from InitBitmap and the style from
' InitLyricsStyle must exist before any line is drawn; OnResize shows the full order.
Imports System.Drawing.Drawing2D
Imports quameVik

Namespace Welmero.AppUnion

    Partial Public Class LyricsDrawDouble

        Inherits LyricsDrawBase
        Implements IDisposable

        '歌词双缓冲绘图对象
        Private mTopGraphics As Graphics, mBottomGraphics As Graphics, mTopPlayGraphics As Graphics, mBottomPlayGraphics As Graphics

        '歌词双缓冲图像
        Private mTopBitmap As Bitmap, mBottomBitmap As Bitmap, mTopPlayBitmap As Bitmap, mBottomPlayBitmap As Bitmap

        '上行歌词
        Private mTopText As String
        ''' <summary>
        ''' Glyph outlines of the current top line in buffer coordinates, kept after drawing so
        ''' OnMouseEnter can hit-test them.
        ''' </summary>
        Private mTopPath As GraphicsPath, mTopShadowPath As GraphicsPath
        Private mTopBrush As LinearGradientBrush, mTopPlayBrush As LinearGradientBrush
        ''' <summary>
        ''' mTopRect is where the line lands in mBitmap; mTopBufferRect is the matching source area
        ''' inside mTopBitmap and mTopPlayBitmap.
        ''' </summary>
        Private mTopRect As Rectangle, mTopBufferRect As Rectangle
        ''' <summary>
        ''' Lyric item index shown in the top slot, or -1 when no line is loaded; mTopSize is the
        ''' measured text extent.
        ''' </summary>
        Private mTopIndex As Integer, mTopSize As SizeF

        '下行歌词
        Private mBottomText As String
        Private mBottomPath As GraphicsPath, mBottomShadowPath As GraphicsPath
        Private mBottomBrush As LinearGradientBrush, mBottomPlayBrush As LinearGradientBrush
        Private mBottomRect As Rectangle, mBottomBufferRect As Rectangle
        Private mBottomIndex As Integer, mBottomSize As SizeF

        '下一行歌词索引及滚动比例
        Private mLineIndex As Integer
        ''' <summary>
        ''' Scroll state in units of buffer bitmap width: the right edge of the visible window over
        ''' the text. 0 means "start again", and a value at or below 1 means the line fits.
        ''' </summary>
        Private mTopScroll As Single, mBottomScroll As Single

        '无歌词时显示默认图片
        Private mShowDefaultPic As Boolean

        '保留歌曲的歌名和歌手
        Private mLastTitle As String, mLastSinger As String

        Public mSong As String, mSinger As String

        Private mLockObject As Object

#Region " 外部控制函数 "

        ''' <summary>
        ''' mShowDefaultPic is cleared before ShowLrc runs, so this call never swaps in the default
        ''' picture. Title and singer are kept only for a later frame with no lyrics.
        ''' </summary>
        Public Overrides Sub LyricsChange(ByVal lrcFile As String, Optional ByVal strTitle As String = "", Optional ByVal strSinger As String = "")
            mShowDefaultPic = False
            mLyrics = LyricsAnalysis.FromFile(lrcFile)
            ' Sets every index to -1 and clears all four buffers, so ShowLrc draws the new song's
            ' first frame without old text.
            ResetLines()
            ShowLrc()
            mLastTitle = strTitle
            mLastSinger = strSinger
        End Sub

        Public Overrides Sub PositionChange(ByVal pos As Double)
            ' A true result makes the whole position update a no-op.
            If modFunc.VersionResult(3988) Then Exit Sub

            ' Re-entry guard. The flag is tested again inside the lock so only one caller claims
            ' it; a position that arrives while another update is running is dropped rather than
            ' queued.
            If mLockShowLrc Then Exit Sub
            SyncLock mLockObject
                If mLockShowLrc Then Exit Sub
                mLockShowLrc = True
            End SyncLock

            '当无歌词时，显示默认图片
            If mLyrics.LrcItems.Count = 0 Then
                ' Only sets the flag; the next ShowLrc call replaces mBitmap with the default
                ' picture.
                mShowDefaultPic = True
                mLockShowLrc = False
                Exit Sub
            End If

            ' Stops at Count-2, so the final item is never matched here. Any position past the
            ' second-to-last item falls through to the last-line handling below.
            For index As Integer = 0 To mLyrics.LrcItems.Count - 2
                Dim myItem As LrcItem = mLyrics.LrcItems(index)
                If pos < myItem.EndTime AndAlso pos >= myItem.StartTime Then
                    ' Position is back in the first item. The lines reload only if the first pair
                    ' is not already showing: after RestartLines, mLineIndex is 1.
                    If index = 0 AndAlso index <> mPlayIndex Then
                        '播放到开头，重新开始
                        If mLineIndex <> 1 Then
                            RestartLines()
                            mPlayIndex = 0
                        End If
                    ElseIf index = mPlayIndex Then
                        '绘制正在播放的歌词
                        SetPlayPercent(CSng((pos - myItem.StartTime) / myItem.Length))
                    ElseIf index = mPlayIndex + 1 Then
                        '播放到下一行
                        SetPlayPercent(1)
                        ' SetPlayPercent(1) above first draws the old line fully played. After
                        ' switching, NextLine loads the next item into the slot that held the line
                        ' just finished.
                        mPlayIndex = index
                        SetPlayPercent(CSng((pos - myItem.StartTime) / myItem.Length))
                        NextLine()
                    Else
                        '跳转到其它行
                        mPlayIndex = index
                        ' Set one below the target because NextTopLine adds one before loading.
                        ' Example: jumping to item 7 loads 7 on top and 8 on the bottom.
                        mLineIndex = index - 1
                        JumpToLine()
                    End If
                    ' Each early exit must clear the flag, or every later call would return at the
                    ' guard.
                    mLockShowLrc = False
                    Exit Sub
                End If
            Next

            '播放到最后一行
            If mPlayIndex <> mLyrics.LrcItems.Count - 1 Then
                ' mLineIndex is set to Count-2 so the next slot refresh loads item Count-1, the
                ' last line.
                mPlayIndex = mLyrics.LrcItems.Count - 1
                mLineIndex = mLyrics.LrcItems.Count - 2
                ShowLastLines()
            Else
                ' Already on the last line; only the frame is redrawn, with the percent unchanged.
                ShowLrc()
            End If
            mLockShowLrc = False
        End Sub

        Public Overrides Function OnMouseEnter(ByVal pos As System.Drawing.Point) As Boolean
            If Not modFunc.VersionResult(3992) Then
                ' The top outline counts only when VersionResult(3992) is false. The bottom
                ' outline and both shadow outlines are always tested; shadow paths hold outlines
                ' only when mShadow was on at the last draw.
                If mTopPath.IsVisible(pos.X, pos.Y) Then
                    Return True
                End If
            End If

            If mBottomPath.IsVisible(pos.X, pos.Y) OrElse mTopShadowPath.IsVisible(pos.X, pos.Y) OrElse mBottomShadowPath.IsVisible(pos.X, pos.Y) Then
                Return True
            End If

            Return False
        End Function

        Public Overrides Sub OnResize(ByVal rect As Rectangle)
            ' Order matters: font size, then fonts and colours, then layout rectangles. The lines
            ' are then redrawn with the new geometry before the frame is composed.
            Me.UpdateFontSize(rect)
            Me.InitLyricsStyle()
            Me.InitRect(rect)
            Me.DrawTopLine()
            Me.DrawBottomLine()
            Me.ShowLrc()
        End Sub

        Public Overrides Sub ShowLrc(Optional ByVal blnAlwayShowBg As Boolean = False)
            If modFunc.VersionResult(3996) Then Exit Sub

            ' ARGB 0 is fully transparent, so areas left unpainted show through in the final
            ' image.
            mGraphic.Clear(Color.FromArgb(0))

            '绘制背景
            If blnAlwayShowBg OrElse mBackground OrElse OnBackgroundImageCheck() Then
                ' The rounded background is drawn before the lyrics, so the text sits on top of
                ' it.
                Me.DrawBackground()
            End If

            If mTopIndex = mPlayIndex Then
                '正在播放上行歌词，超出显示范围时滚动
                If mTopSize.Width > mTopBufferRect.Width AndAlso (mPlayPercent * mTopSize.Width - (mTopScroll - 1) * mTopBufferRect.Width) / mTopBufferRect.Width > 0.4 Then
                    Me.DrawTopLine()
                End If

                Dim intWidth As Integer
                If mTopSize.Width > mTopBufferRect.Width Then
                    ' Played width is measured from the visible left edge. Continuing the example,
                    ' scroll is now 1.03, so 0.2*1200 - 0.03*500 = 225.
                    intWidth = CInt(mPlayPercent * mTopSize.Width - (mTopScroll - 1) * mTopBufferRect.Width)
                Else
                    intWidth = CInt(mPlayPercent * mTopSize.Width)
                End If
                ' Top line: played part on the left, unplayed part on the right. The bottom line
                ' is copied whole because it is not being sung.
                Me.DrawPlayPic(mTopRect, mTopBufferRect, mTopBitmap, mTopPlayBitmap, intWidth)

                mGraphic.DrawImage(mBottomBitmap, mBottomRect, mBottomBufferRect, GraphicsUnit.Pixel)
            Else
                '正在播放下行歌词，超出显示范围时滚动
                If mBottomSize.Width > mTopBufferRect.Width AndAlso (mPlayPercent * mBottomSize.Width - (mBottomScroll - 1) * mTopBufferRect.Width) / mTopBufferRect.Width > 0.4 Then
                    Me.DrawBottomLine()
                End If

                mGraphic.DrawImage(mTopBitmap, mTopRect, mTopBufferRect, GraphicsUnit.Pixel)

                Dim intLeft As Integer = 0
                If mBottomSize.Width > mBottomBufferRect.Width Then
                    intLeft = CInt(mPlayPercent * mBottomSize.Width - (mBottomScroll - 1) * mBottomBufferRect.Width)
                Else
                    ' A short bottom line is right-aligned, so its left edge sits at bufferWidth -
                    ' textWidth. Example: buffer 500, text 300, percent 0.5 gives 150 + 200 = 350.
                    intLeft = CInt(mPlayPercent * mBottomSize.Width + (mBottomBufferRect.Width - mBottomSize.Width))
                End If
                Me.DrawPlayPic(mBottomRect, mBottomBufferRect, mBottomBitmap, mBottomPlayBitmap, intLeft)
            End If

            If mLyrics.LrcItems.Count = 0 Then
                If mShowDefaultPic Then
                    ' Only with no lyric items and after PositionChange set the flag. This
                    ' replaces the composed frame with a title/singer picture.
                    mBitmap = GetDefaultLrcPic(mLastTitle, mLastSinger)
                End If
            End If
            OnBackgroundImageUpdate(mBitmap, mOpacityFont)
        End Sub

#End Region

#Region " 初始化字体部分 "

        ''' <summary>
        ''' -1 marks both slots empty; NextLine sees them as equal and loads both. Scroll 0 makes
        ''' the next draw of a wide line start left-aligned.
        ''' </summary>
        Private Sub ResetLines()
            mTopIndex = -1
            mBottomIndex = -1
            mPlayIndex = -1
            mLineIndex = -1
            mTopScroll = 0
            mBottomScroll = 0
            mTopGraphics.Clear(Color.FromArgb(0))
            mTopPlayGraphics.Clear(Color.FromArgb(0))
            mBottomGraphics.Clear(Color.FromArgb(0))
            mBottomPlayGraphics.Clear(Color.FromArgb(0))
        End Sub

#End Region

#Region " 初始化图像及画笔 "

        Private Sub InitBrushes()
            If modFunc.VersionResult(4000) Then Exit Sub

            ' Built here and not passed to any brush below.
            Dim myBlend As New Blend(2)
            myBlend.Factors = New Single() {0.0F, 0.8F, 1.0F}
            myBlend.Positions = New Single() {0.0F, 0.6F, 1.0F}

            '清除旧画笔，创建新画笔
            If mTopBrush IsNot Nothing Then
                mTopBrush.Dispose()
            End If
            If mBottomBrush IsNot Nothing Then
                mBottomBrush.Dispose()
            End If
            If mTopPlayBrush IsNot Nothing Then
                mTopPlayBrush.Dispose()
            End If
            If mBottomPlayBrush IsNot Nothing Then
                mBottomPlayBrush.Dispose()
            End If
            If mBackgroundBrush IsNot Nothing Then
                mBackgroundBrush.Dispose()
            End If

            ' Vertical gradients span the buffer rectangle, so each glyph runs light at the top to
            ' dark at the bottom. The play brushes use the highlight pair of colours.
            mTopBrush = New LinearGradientBrush(mTopBufferRect, mLightColor, mDarkColor, LinearGradientMode.Vertical)
            mBottomBrush = New LinearGradientBrush(mBottomBufferRect, mLightColor, mDarkColor, LinearGradientMode.Vertical)
            mTopPlayBrush = New LinearGradientBrush(mTopBufferRect, mLightColorPlay, mDarkColorPlay, LinearGradientMode.Vertical)
            mBottomPlayBrush = New LinearGradientBrush(mBottomBufferRect, mLightColorPlay, mDarkColorPlay, LinearGradientMode.Vertical)
            ' Background alpha comes from the configured background opacity; only RGB is taken
            ' from the background colour.
            mBackgroundBrush = New SolidBrush(Color.FromArgb(CInt(mOpacityBackground), CInt(mBackgroundColor.R), CInt(mBackgroundColor.G), CInt(mBackgroundColor.B)))
        End Sub

        Public Sub InitBitmap(ByVal rect As Rectangle)
            If modFunc.VersionResult(4004) Then Exit Sub

            '背景最终缓存
            mBitmap = New Bitmap(rect.Width, rect.Height)
            mGraphic = Graphics.FromImage(mBitmap)
            ' Every surface gets bicubic interpolation and antialiasing so path text has smooth
            ' edges.
            mGraphic.InterpolationMode = InterpolationMode.HighQualityBicubic
            mGraphic.SmoothingMode = SmoothingMode.AntiAlias

            '上行歌词双缓冲缓存
            mTopBitmap = New Bitmap(mTopBufferRect.Width, mTopBufferRect.Height)
            mTopGraphics = Graphics.FromImage(mTopBitmap)
            mTopGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            mTopGraphics.SmoothingMode = SmoothingMode.AntiAlias

            '下行歌词双缓冲缓存
            mBottomBitmap = New Bitmap(mBottomBufferRect.Width, mBottomBufferRect.Height)
            mBottomGraphics = Graphics.FromImage(mBottomBitmap)
            mBottomGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            mBottomGraphics.SmoothingMode = SmoothingMode.AntiAlias

            '上行歌词已播放部分缓存
            mTopPlayBitmap = New Bitmap(mTopBufferRect.Width, mTopBufferRect.Height)
            mTopPlayGraphics = Graphics.FromImage(mTopPlayBitmap)
            mTopPlayGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            mTopPlayGraphics.SmoothingMode = SmoothingMode.AntiAlias

            '下行歌词已播放部分缓存
            mBottomPlayBitmap = New Bitmap(mBottomBufferRect.Width, mBottomBufferRect.Height)
            mBottomPlayGraphics = Graphics.FromImage(mBottomPlayBitmap)
            mBottomPlayGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            mBottomPlayGraphics.SmoothingMode = SmoothingMode.AntiAlias
        End Sub

#End Region

#Region " 初始化样式 "

        Public Sub InitLyricsStyle()
            If modFunc.VersionResult(4012) Then Exit Sub

            '歌词字体
            Dim lyricsFont As String = IniSetting.GetLyricsFont()
            ' An empty setting falls back to a built-in font name.
            If lyricsFont.Length = 0 Then
                lyricsFont = modFunc.GetString(275640)
            End If

            '歌词字体大小
            Dim lyricsFontSize As Integer = CInt(Val(IniSetting.GetLyricsFontSize()))
            ' Val gives 0 for empty or non-numeric text, so both cases become the default size 48.
            If lyricsFontSize = 0 Then
                lyricsFontSize = 48
            End If

            '歌词字体透明度
            Dim lyricsFontOpacityString As String = IniSetting.GetLyricsFontOpacity()
            Dim lyricsFontOpacityByte As Byte = 0
            If lyricsFontOpacityString.Length = 0 Then
                ' Only an empty string gets the default 235. Other text goes through Val and
                ' CByte, and values outside 0-255 make CByte throw.
                lyricsFontOpacityByte = 235
            Else
                lyricsFontOpacityByte = CByte(Val(lyricsFontOpacityString))
            End If

            '歌词字体颜色
            Dim lyricsFontColor As String = IniSetting.GetLyricsFontColor()
            ' No colour setting means the blue preset.
            If lyricsFontColor.Length = 0 Then lyricsFontColor = LyricsStyle.FontColor.Blue.ToString()

            '是否显示描边
            Dim blnLyricsShowBolder As Boolean = IIf(IniSetting.GetLyricsShowBolder() = modFunc.GetString(275648), False, True)

            '描边颜色
            Dim lyricsBolderColor As String = IniSetting.GetLyricsBolderColor()
            Dim strLyricsColor As String()
            If lyricsBolderColor.Length = 0 Then
                ' Builds the default outline colour as labelled R, G and B parts from Color.Black.
                ' This must match the separators GetColorFromString splits on.
                strLyricsColor = New String(5) {}
                strLyricsColor(0) = modFunc.GetString(275662)
                strLyricsColor(1) = System.Drawing.Color.Black.R.ToString()
                strLyricsColor(2) = modFunc.GetString(275670)
                strLyricsColor(3) = System.Drawing.Color.Black.G.ToString()
                strLyricsColor(4) = modFunc.GetString(275678)
                strLyricsColor(5) = System.Drawing.Color.Black.B.ToString()
                lyricsBolderColor = String.Concat(strLyricsColor)
            End If

            '歌词是否显示背景
            Dim lyricsShowBack As Boolean = IIf(IniSetting.GetLyricsShowBackground() = modFunc.GetString(275686), True, False)

            '歌词背景色
            Dim lyricsBackColor As String = IniSetting.GetLyricsBackgroundColor()
            If lyricsBackColor.Length = 0 Then
                ' Default background colour is Color.DimGray, in the same labelled-component
                ' format.
                strLyricsColor = New String(5) {}
                strLyricsColor(0) = modFunc.GetString(275698)
                strLyricsColor(1) = System.Drawing.Color.DimGray.R.ToString()
                strLyricsColor(2) = modFunc.GetString(275706)
                strLyricsColor(3) = System.Drawing.Color.DimGray.G.ToString()
                strLyricsColor(4) = modFunc.GetString(275714)
                strLyricsColor(5) = System.Drawing.Color.DimGray.B.ToString()
                lyricsBackColor = String.Concat(strLyricsColor)
            End If

            '歌词背景透明度
            Dim lyricsBackOpacity As String = IniSetting.GetLyricsBackgroundOpacity()
            Dim lyricsBackOpacityByte As Byte = 0
            If lyricsBackOpacity.Length = 0 Then
                ' Empty background opacity defaults to 80 (of 255). Numeric text goes through
                ' CByte with the same 0-255 limit.
                lyricsBackOpacityByte = 80
            Else
                lyricsBackOpacityByte = CByte(Val(lyricsBackOpacity))
            End If

            ' Passes the resolved values to the overload that does the real work, the same one
            ' GetPreviewPic calls with explicit values.
            Me.InitLyricsStyle(lyricsFont, lyricsFontSize, lyricsFontOpacityByte, lyricsFontColor, blnLyricsShowBolder, lyricsBolderColor, lyricsShowBack, lyricsBackColor, lyricsBackOpacityByte)
        End Sub

        Public Sub InitLyricsStyle(ByVal strFontType As String, ByVal intFontSize As Integer, ByVal intFontOpacity As Byte, ByVal strFontColor As String, ByVal blnShowBolder As Boolean, ByVal strBolderColor As String, ByVal blnShowBackground As Boolean, ByVal strBackgroundColor As String, ByVal intBackgroundOpacity As Byte)
            If modFunc.VersionResult(4016) Then Exit Sub

            Dim myColor As Color

            '字体
            Me.Font = Welmero.CoreFoundation.Common.CreateFont(strFontType, intFontSize, FontStyle.Bold)

            '字体透明度
            OpacityFont = intFontOpacity

            OpacityBackground = intBackgroundOpacity

            '描边
            ShowBolder = blnShowBolder

            '背景
            ShowBackground = blnShowBackground

            '描边颜色
            myColor = GetColorFromString(strBolderColor)
            ' Set from the outline colour, then given the font opacity as alpha a few lines below,
            ' so the outline fades with the text.
            mShadowPenColor = myColor

            '背景色
            myColor = GetColorFromString(strBackgroundColor)
            Me.mBackgroundColor = myColor
            mShadowPenColor = Color.FromArgb(intFontOpacity, mShadowPenColor.R, mShadowPenColor.G, mShadowPenColor.B)

            ' Each preset sets four colours: normal light and dark, then played light and dark.
            ' The alpha of each is replaced by the font opacity. An unrecognised name matches no
            ' branch and keeps the current colours.
            If strFontColor.Length = 0 OrElse strFontColor = LyricsStyle.FontColor.Blue.ToString() Then
                '蓝色
                myColor = Color.FromArgb(-4856833)
                FontLightColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-14848835)
                FontDarkColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-397907)
                FontLightColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-2567424)
                FontDarkColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
            ElseIf strFontColor = LyricsStyle.FontColor.Pink.ToString() Then
                '粉色
                myColor = Color.FromArgb(-1261334)
                FontLightColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-3394887)
                FontDarkColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-6485)
                FontLightColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-5603)
                FontDarkColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
            ElseIf strFontColor = LyricsStyle.FontColor.Orange.ToString() Then
                '橙色
                myColor = Color.FromArgb(-13824)
                FontLightColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-1356544)
                FontDarkColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-15664448)
                FontLightColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-16587521)
                FontDarkColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
            ElseIf strFontColor = LyricsStyle.FontColor.White.ToString() Then
                '白色
                myColor = Color.FromArgb(-723724)
                FontLightColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-3487030)
                FontDarkColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-8065793)
                FontLightColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-16154118)
                FontDarkColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
            ElseIf strFontColor = LyricsStyle.FontColor.Green.ToString() Then
                '绿色
                myColor = Color.FromArgb(-9245369)
                FontLightColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-14771954)
                FontDarkColor = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-985056)
                FontLightColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
                myColor = Color.FromArgb(-2313978)
                FontDarkColorPlay = Color.FromArgb(intFontOpacity, myColor.R, myColor.G, myColor.B)
            End If
        End Sub

#End Region

#Region " 格式化文本大小 "

        ''' <summary>
        ''' Measures by building the text outline, so the size matches the glyphs DrawTopLine and
        ''' DrawBottomLine fill. Null or empty gives 0x0, which always takes the "fits" branch.
        ''' </summary>
        Private Function MeasureText(ByVal strText As String) As SizeF
            '获取大小
            If String.IsNullOrEmpty(strText) Then Return System.Drawing.SizeF.Empty
            Dim myGraphicsPath As New GraphicsPath
            myGraphicsPath.AddString(strText, mFont.FontFamily, CInt(mFont.Style), mFont.Size, New System.Drawing.PointF(0, 0), New System.Drawing.StringFormat)
            Dim myRect As RectangleF = myGraphicsPath.GetBounds
            myGraphicsPath.Dispose()
            ' Adds the outline's own offset on both ends. Bounds at X 3 and width 100 give a width
            ' of 106, so a margin equal to the leading offset sits on both sides.
            Return New System.Drawing.SizeF(myRect.Right + myRect.X, myRect.Bottom + myRect.Top)
        End Function

#End Region

#Region " 刷新进度 "

        ''' <summary>
        ''' Each percent change composes and publishes a new frame straight away.
        ''' </summary>
        Private Sub SetPlayPercent(ByVal sngPercent As Single)
            mPlayPercent = sngPercent
            ShowLrc()
        End Sub

#End Region

#Region " 刷新上行歌词图像 "

        Private Sub DrawTopLine()
            If modFunc.VersionResult(4020) Then Exit Sub

            ' Both paths are rebuilt from scratch, so calling this repeatedly only moves the text
            ' and never stacks outlines.
            mTopPath.Reset()
            mTopShadowPath.Reset()
            mTopGraphics.Clear(Color.FromArgb(0))
            mTopPlayGraphics.Clear(Color.FromArgb(0))

            ' Centres the text vertically in the buffer. Example: buffer height 80 and text height
            ' 60 give an offset of 10.
            Dim myPosition As New System.Drawing.PointF(mTopBufferRect.X, mTopBufferRect.Y + (mTopBufferRect.Height - mTopSize.Height) / 2)
            Dim myScale As Single = mTopSize.Width / mTopBufferRect.Width

            ' A line that fits is left-aligned. Its scroll becomes textWidth/bufferWidth, which is
            ' at most 1.
            If mTopSize.Width <= mTopBufferRect.Width Then
                mTopScroll = myScale
            ElseIf mTopScroll = 0 Then
                ' First draw of a wide line: scroll 1 keeps the text start at the left edge. Later
                ' calls go to the branch below.
                mTopScroll = 1
            Else
                '超出显示范围时向左滚动
                Dim myLeft As Single = mBottomBitmap.Width * mTopScroll + 15
                If myLeft > mTopSize.Width Then
                    myLeft = mTopSize.Width
                End If
                mTopScroll = myLeft / mBottomBitmap.Width
                ' Negative when scrolled. With a 500-px bitmap and myLeft 515, X is -15.
                myPosition.X = -myLeft + mBottomBitmap.Width
            End If

            '阴影
            If mShadow Then
                Dim myShadowPosition As New PointF(myPosition.X + mShadowOffset.X, myPosition.Y + mShadowOffset.Y)
                mTopShadowPath.AddString(mTopText, mFont.FontFamily, CInt(mFont.Style), mFont.Size, myShadowPosition, New System.Drawing.StringFormat)
                ' Every shadow pen strokes the same outline onto both buffers before the fill, so
                ' the fill covers the inner half of the stroke.
                For Each myPen As Pen In mShadowPens
                    mTopGraphics.DrawPath(myPen, mTopShadowPath)
                    mTopPlayGraphics.DrawPath(myPen, mTopShadowPath)
                Next
            End If

            mTopPath.AddString(mTopText, mFont.FontFamily, CInt(mFont.Style), mFont.Size, myPosition, New System.Drawing.StringFormat)
            ' Same outline and position in both buffers, differing only in brush, so the played
            ' and normal halves line up when DrawPlayPic joins them.
            mTopGraphics.FillPath(mTopBrush, mTopPath)
            mTopPlayGraphics.FillPath(mTopPlayBrush, mTopPath)
        End Sub

#End Region

#Region " 刷新下行歌词图像 "

        Private Sub DrawBottomLine()
            If modFunc.VersionResult(4024) Then Exit Sub

            mBottomPath.Reset()
            mBottomShadowPath.Reset()
            mBottomGraphics.Clear(Color.FromArgb(0))
            mBottomPlayGraphics.Clear(Color.FromArgb(0))

            Dim myPosition As New System.Drawing.PointF(mBottomBufferRect.X, mBottomBufferRect.Y + (mBottomBufferRect.Height - mBottomSize.Height) / 2)
            Dim myScale As Single = mBottomSize.Width / mBottomBufferRect.Width

            ' The bottom line mirrors DrawTopLine, except a line that fits is pushed to the right
            ' edge.
            If mBottomSize.Width <= mBottomBufferRect.Width Then
                '下行歌词靠右显示
                myPosition.X += mBottomBufferRect.Width - mBottomSize.Width
                mBottomScroll = myScale
            ElseIf mBottomScroll = 0 Then
                mBottomScroll = 1
            Else
                '超出显示范围时向左滚动
                Dim myLeft As Single = mBottomBitmap.Width * mBottomScroll + 15
                If myLeft > mBottomSize.Width Then
                    myLeft = mBottomSize.Width
                End If
                ' Same 15-px step per call as the top line, stopping when the text's right end
                ' reaches the right edge.
                mBottomScroll = myLeft / mBottomBitmap.Width
                myPosition.X = -myLeft + mBottomBitmap.Width
            End If

            '阴影
            If mShadow Then
                Dim myShadowPosition As New PointF(myPosition.X + mShadowOffset.X, myPosition.Y + mShadowOffset.Y)
                mBottomShadowPath.AddString(mBottomText, mFont.FontFamily, CInt(mFont.Style), mFont.Size, myShadowPosition, New System.Drawing.StringFormat)
                For Each myPen As Pen In mShadowPens
                    mBottomGraphics.DrawPath(myPen, mBottomShadowPath)
                    mBottomPlayGraphics.DrawPath(myPen, mBottomShadowPath)
                Next
            End If

            mBottomPath.AddString(mBottomText, mFont.FontFamily, CInt(mFont.Style), mFont.Size, myPosition, New System.Drawing.StringFormat)
            mBottomGraphics.FillPath(mBottomBrush, mBottomPath)
            mBottomPlayGraphics.FillPath(mBottomPlayBrush, mBottomPath)
        End Sub

#End Region

#Region " 背景缓冲双缓冲 "

        ''' <summary>
        ''' Joins one line image at pixel scale. The source is cut intWidth pixels from its left;
        ''' the left part comes from the played bitmap and the right part from the normal one.
        ''' </summary>
        Private Sub DrawPlayPic(ByVal rectDest As Rectangle, ByVal rectSource As Rectangle, ByVal bmpNormal As Bitmap, ByVal bmpPlay As Bitmap, ByVal intWidth As Integer)
            If modFunc.VersionResult(4028) Then Exit Sub

            '已播放部分矩形
            Dim rectPlaySource As New Rectangle(rectSource.X, rectSource.Y, intWidth, rectSource.Height)
            '未播放部分矩形
            Dim rectNormalSource As New Rectangle(rectPlaySource.Right, rectSource.Y, rectSource.Right - rectPlaySource.Right, rectSource.Height)

            Dim rectPlayDest As New Rectangle(rectDest.X, rectDest.Y, rectPlaySource.Width, rectPlaySource.Height)
            ' Destination parts use the same sizes as their sources, so nothing is stretched.
            Dim rectNormalDest As New Rectangle(rectDest.X + rectPlaySource.Width, rectDest.Y, rectNormalSource.Width, rectNormalSource.Height)

            ' Zero or negative widths are skipped: at percent 0 only the normal image is drawn,
            ' and past the end only the played one.
            If rectPlaySource.Width > 0 Then
                mGraphic.DrawImage(bmpPlay, rectPlayDest, rectPlaySource, GraphicsUnit.Pixel)
            End If

            If rectNormalSource.Width > 0 Then
                mGraphic.DrawImage(bmpNormal, rectNormalDest, rectNormalSource, GraphicsUnit.Pixel)
            End If
        End Sub

#End Region

#Region " 创建圆角矩形路径 "

        ''' <summary>
        ''' Each corner is a cubic Bezier whose two inner control points sit on the corner point,
        ''' giving a rounded corner of the given radius. Straight edges join the corners clockwise
        ''' from the top-left.
        ''' </summary>
        Private Function CreateRoundPath(ByVal rect As RectangleF, ByVal radiusTopLeft As Single, ByVal radiusTopRight As Single, ByVal radiusBottomRight As Single, ByVal radiusBottomLeft As Single) As GraphicsPath
            '创建圆角矩形路径
            Dim myPath As GraphicsPath = Nothing
            Dim x As Single
            Dim y As Single
            Dim width As Single
            Dim height As Single

            If Not modFunc.VersionResult(4032) Then
                x = rect.X
                y = rect.Y
                width = rect.Width
                height = rect.Height

                myPath = New GraphicsPath()
                myPath.AddBezier(x, y + radiusTopLeft, x, y, x + radiusTopLeft, y, x + radiusTopLeft, y)
                myPath.AddLine(x + radiusTopLeft, y, x + width - radiusTopRight, y)
            End If

            myPath.AddBezier(x + width - radiusTopRight, y, x + width, y, x + width, y + radiusTopRight, x + width, y + radiusTopRight)
            myPath.AddLine(x + width, y + radiusTopRight, x + width, y + height - radiusBottomRight)

            myPath.AddBezier(x + width, y + height - radiusBottomRight, x + width, y + height, x + width - radiusBottomRight, y + height, x + width - radiusBottomRight, y + height)
            myPath.AddLine(x + width - radiusBottomRight, y + height, x + radiusBottomLeft, y + height)

            myPath.AddBezier(x + radiusBottomLeft, y + height, x, y + height, x, y + height - radiusBottomLeft, x, y + height - radiusBottomLeft)
            myPath.AddLine(x, y + height - radiusBottomLeft, x, y + radiusTopLeft)

            Return myPath
        End Function

#End Region

#Region " 设置背景图形路径 "

        Private Sub DrawBackground()
            If modFunc.VersionResult(4036) Then Exit Sub

            '设置路径，背景
            Dim intRadius As Integer = 5
            ' Rounds all four corners of the client rectangle by 5 px.
            Dim myGraphicsPath As GraphicsPath = Me.CreateRoundPath(mClientRect, intRadius, intRadius, intRadius, intRadius)

            ' Draws the same one-pixel half-transparent white outline mBolderWidth times. Stacked
            ' alpha makes the rim more opaque as the count grows.
            For index As Integer = 1 To mBolderWidth
                Dim myPen As New Pen(System.Drawing.Color.FromArgb(80, 255, 255, 255))
                mGraphic.DrawPath(myPen, myGraphicsPath)
                myPen.Dispose()
            Next

            ' The fill comes after the outline and covers its inner half, so only the outer half
            ' of the rim stays visible.
            mGraphic.FillPath(mBackgroundBrush, myGraphicsPath)
            myGraphicsPath.Dispose()
        End Sub

#End Region

#Region " 更新上行歌词 "

        Private Sub NextTopLine()
            ' Scroll 0 makes DrawTopLine treat a new wide line as fresh and start it left-aligned.
            mTopScroll = 0
            mTopPath.Reset()
            mTopShadowPath.Reset()

            '更新下一行的播放ID并绘制
            mLineIndex += 1
            mTopIndex = mLineIndex
            mTopText = mLyrics.LrcItems(mLineIndex).Content
            mTopSize = MeasureText(mTopText)
            Me.DrawTopLine()
        End Sub

#End Region

#Region " 更新下行歌词 "

        ''' <summary>
        ''' Bottom-slot version of NextTopLine, sharing the same mLineIndex counter.
        ''' </summary>
        Private Sub NextBottomLine()
            mBottomScroll = 0
            mBottomPath.Reset()
            mBottomShadowPath.Reset()

            '更新下一行的播放ID并绘制
            mLineIndex += 1
            mBottomIndex = mLineIndex
            mBottomText = mLyrics.LrcItems(mLineIndex).Content
            mBottomSize = MeasureText(mBottomText)
            Me.DrawBottomLine()
        End Sub

#End Region

#Region " 实时歌词处理 "

        Private Sub NextLine()
            ' The slot with the lower index holds the older line and is the one replaced. Example:
            ' top 4 and bottom 5 load item 6 on top. Equal indices, both -1 after a reset, load
            ' both slots.
            If mTopIndex > mBottomIndex Then
                Me.NextBottomLine()
            ElseIf mTopIndex < mBottomIndex Then
                Me.NextTopLine()
            Else
                Me.NextTopLine()
                Me.NextBottomLine()
            End If
            Me.ShowLrc()
        End Sub

        '跳转到指定行
        Private Sub JumpToLine()
            ' Expects mLineIndex one below the target item, as PositionChange sets it.
            Me.NextTopLine()
            Me.NextBottomLine()
            Me.ShowLrc()
        End Sub

        '从第一行重新开始
        Private Sub RestartLines()
            ' After the reset, top gets item 0 and bottom item 1, leaving mLineIndex at 1.
            Me.ResetLines()
            Me.NextTopLine()
            Me.NextBottomLine()
            Me.ShowLrc()
        End Sub

        '更新到最后一行
        Private Sub ShowLastLines()
            ' Replaces the older of the two slots with the last item, so the last line appears
            ' next to the line before it.
            If mTopIndex < mBottomIndex Then
                Me.NextTopLine()
            Else
                Me.NextBottomLine()
            End If
            Me.ShowLrc()
        End Sub

#End Region

#Region " 释放非托管资源 "

        Public Overrides Sub Dispose() Implements System.IDisposable.Dispose
            If modFunc.VersionResult(4040) Then Exit Sub

            ' The base object's resources are released first, then this class's buffers, graphics,
            ' paths and brushes.
            MyBase.Dispose()
            Try
                ' Any exception here is swallowed, and the members after it in this list are then
                ' not disposed.
                mTopGraphics.Dispose()
                mBottomGraphics.Dispose()
                mTopPlayGraphics.Dispose()
                mBottomPlayGraphics.Dispose()
                mTopBitmap.Dispose()
                mBottomBitmap.Dispose()
                mTopPlayBitmap.Dispose()
                mBottomPlayBitmap.Dispose()
                mTopPath.Dispose()
                mTopShadowPath.Dispose()
                mTopBrush.Dispose()
                mTopPlayBrush.Dispose()
                mBottomPath.Dispose()
                mBottomShadowPath.Dispose()
                mBottomBrush.Dispose()
                mBottomPlayBrush.Dispose()
            Catch myException As Exception
                '无视异常
            End Try
        End Sub

#End Region

        Public Sub ResetBitmap()
            ' Remeasures and redraws both current lines with the present font and brushes, keeping
            ' scroll state and indices.
            mTopPath.Reset()
            mTopShadowPath.Reset()
            mTopSize = MeasureText(mTopText)
            Me.DrawTopLine()

            mBottomPath.Reset()
            mBottomShadowPath.Reset()
            mBottomSize = MeasureText(mBottomText)
            Me.DrawBottomLine()
        End Sub

        Public Function GetPreviewPic(ByVal strTextTop As String, ByVal strTextBottom As String, ByVal rect As Rectangle, ByVal strFontType As String, ByVal intFontSize As Integer, ByVal intFontOpacity As Byte, ByVal strFontColor As String, ByVal blnShowBolder As Boolean, ByVal strBolderColor As String, ByVal blnShowBackground As Boolean, ByVal strBackgroundColor As String, ByVal intBackgroundOpacity As Byte) As Bitmap
            If Not modFunc.VersionResult(4044) Then
                ' Sets up a preview state: the top slot is the playing line, and a play percent of
                ' 0.5 shows it half sung. Scroll 0.5 is non-zero, so a wide line is drawn shifted
                ' by half a bitmap width plus 15 px.
                mTopScroll = 0.5F
                mBottomScroll = 0.5F
                mTopText = strTextTop
                mBottomText = strTextBottom
                mTopSize = MeasureText(mTopText)
                mBottomSize = MeasureText(mBottomText)
                mTopIndex = 0
                mLineIndex = 0
                mPlayIndex = 0
            End If

            mPlayPercent = 0.5F
            ' Uses the passed style instead of saved settings, then lays out, draws both lines and
            ' composes. Background drawing is forced when blnShowBackground is true.
            Me.InitLyricsStyle(strFontType, intFontSize, intFontOpacity, strFontColor, blnShowBolder, strBolderColor, blnShowBackground, strBackgroundColor, intBackgroundOpacity)
            Me.InitRect(rect)
            Me.DrawTopLine()
            Me.DrawBottomLine()
            Me.ShowLrc(blnShowBackground)

            ' Returns the shared frame bitmap itself. Later drawing on this instance changes the
            ' same image.
            Return mBitmap
        End Function

        Public Function GetColorFromString(ByVal strColorRGB As String) As Color
            Dim myColor As Color
            Dim strSeparators As String() = Nothing

            ' Falls back to Color.DimGray when the text does not split into exactly four parts.
            If Not modFunc.VersionResult(4052) Then
                myColor = Color.DimGray
                strSeparators = New String(2) {}
                strSeparators(0) = modFunc.GetString(275722)
                strSeparators(1) = modFunc.GetString(275730)
                strSeparators(2) = modFunc.GetString(275738)
            End If

            ' The text must hold three labelled components. Splitting on the three labels gives a
            ' leading part and then R, G and B.
            Dim strValues As String() = strColorRGB.Split(strSeparators, StringSplitOptions.None)
            If strValues.Length = 4 Then
                ' Example: parts {"", "10", "20", "30"} give an opaque (255, 10, 20, 30).
                ' Non-numeric parts become 0 through Val. Alpha here is always 255; opacity is
                ' applied by the callers.
                myColor = Color.FromArgb(255, CInt(Val(strValues(1))), CInt(Val(strValues(2))), CInt(Val(strValues(3))))
            End If

            Return myColor
        End Function

    End Class

End Namespace
