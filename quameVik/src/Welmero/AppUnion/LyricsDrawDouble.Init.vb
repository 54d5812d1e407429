Imports System.Drawing.Drawing2D
Imports quameVik

Namespace Welmero.AppUnion

    Partial Public Class LyricsDrawDouble

        ''' <summary>
        ''' No lyrics loaded yet; a small frame so the line buffers exist before the window sizes
        ''' them through OnResize.
        ''' </summary>
        Public Sub New()
            mLockObject = New Object()
            mLyrics = New LyricsAnalysis()
            mTopText = ""
            mBottomText = ""
            mTopPath = New GraphicsPath()
            mTopShadowPath = New GraphicsPath()
            mBottomPath = New GraphicsPath()
            mBottomShadowPath = New GraphicsPath()
            mLastTitle = ""
            mLastSinger = ""
            mSong = ""
            mSinger = ""
            InitRect(New Rectangle(0, 0, 100, 40))
            ResetLines()
        End Sub

        ''' <summary>
        ''' Lays the two lyric rows out in the frame: the top row in the upper half, the bottom row
        ''' in the lower half, inside the border and the scroll margin; then makes the buffers,
        ''' brushes and outline pens for the current style.
        ''' </summary>
        Public Sub InitRect(ByVal rect As Rectangle)
            Dim width As Integer = Math.Max(1, rect.Width)
            Dim height As Integer = Math.Max(2, rect.Height)
            mClientRect = New Rectangle(0, 0, width - 1, height - 1)
            Dim rowHeight As Integer = Math.Max(1, (height - mBolderWidth * 2) \ 2)
            Dim rowWidth As Integer = Math.Max(1, width - (mBolderWidth + MoveWidth) * 2)
            mTopRect = New Rectangle(mBolderWidth + MoveWidth, mBolderWidth, rowWidth, rowHeight)
            mBottomRect = New Rectangle(mBolderWidth + MoveWidth, mBolderWidth + rowHeight, rowWidth, rowHeight)
            mTopBufferRect = New Rectangle(0, 0, rowWidth, rowHeight)
            mBottomBufferRect = New Rectangle(0, 0, rowWidth, rowHeight)

            ReleaseBitmaps()
            InitBitmap(New Rectangle(0, 0, width, height))
            InitBrushes()

            ClearPens()
            If mShadow Then
                ' the outline is stroked from the widest, faintest pen to the narrowest
                For index As Integer = mShadowWidth To 1 Step -1
                    Dim pen As New Pen(Color.FromArgb(CInt(mShadowPenColor.A / index), mShadowPenColor), index * mShadowPenStep * 4)
                    pen.LineJoin = LineJoin.Round
                    mShadowPens.Add(pen)
                Next
            End If
            mTopSize = MeasureText(mTopText)
            mBottomSize = MeasureText(mBottomText)
        End Sub

        Private Sub ReleaseBitmaps()
            For Each item As IDisposable In New IDisposable() {mGraphic, mTopGraphics, mBottomGraphics, mTopPlayGraphics, mBottomPlayGraphics, mTopBitmap, mBottomBitmap, mTopPlayBitmap, mBottomPlayBitmap}
                If item IsNot Nothing Then item.Dispose()
            Next
        End Sub

        ''' <summary>
        ''' With no lyrics the frame shows the song's title over its singer (or the window's
        ''' default texts), drawn in the lyric style into the frame itself.
        ''' </summary>
        Private Function GetDefaultLrcPic(ByVal strTitle As String, ByVal strSinger As String) As Bitmap
            Dim lines As String() = New String() {If(String.IsNullOrEmpty(strTitle), mSong, strTitle), If(String.IsNullOrEmpty(strSinger), mSinger, strSinger)}
            Dim rows As Rectangle() = New Rectangle() {mTopRect, mBottomRect}
            For index As Integer = 0 To 1
                If String.IsNullOrEmpty(lines(index)) Then Continue For
                Using path As New GraphicsPath()
                    Dim size As SizeF = MeasureText(lines(index))
                    Dim position As New PointF(rows(index).X + Math.Max(0, (rows(index).Width - size.Width) / 2), rows(index).Y + (rows(index).Height - size.Height) / 2)
                    path.AddString(lines(index), mFont.FontFamily, CInt(mFont.Style), mFont.Size, position, New StringFormat())
                    If mShadow Then
                        For Each pen As Pen In mShadowPens
                            mGraphic.DrawPath(pen, path)
                        Next
                    End If
                    Using brush As New LinearGradientBrush(rows(index), If(index = 0, mLightColorPlay, mLightColor), If(index = 0, mDarkColorPlay, mDarkColor), LinearGradientMode.Vertical)
                        mGraphic.FillPath(brush, path)
                    End Using
                End Using
            Next
            Return mBitmap
        End Function

    End Class

End Namespace
