' Implements a skinned vertical scrollbar control that keeps two views of one position in step: a
' logical Value and a pixel offset of the thumb within the track. The Value setter maps a value to
' a thumb offset, while thumb dragging, wheel steps and clicks move the offset and then
' UpdateValue maps it back to a value and raises the events. GetThumbHeight supplies the track and
' thumb sizes that every one of these conversions needs. Mouse-down records where the thumb was
' grabbed, mouse-move drags it, and clicks outside the thumb step it and start a timer that keeps
' stepping until mouse-up.
Imports System.ComponentModel

Namespace quameVik
  <Designer(GetType(Welmero.Components.tbScrollbarVerticalDesigner))> _
  Partial Public Class tbScrollbarVertical
    Inherits System.Windows.Forms.UserControl

    Private mThumbMiddleImage As Image
    Private mBackImage As Image
    Private mUpArrowImage As Image
    Private mDownArrowImage As Image
    ''' <summary>
    ''' The four rectangles are only read here, as hit-test areas for the mouse handlers and
    ''' ProcessClick.
    ''' </summary>
    Private channelRectangle As Rectangle
    Private thumbRectangle As Rectangle
    Private upArrowRectangle As Rectangle
    Private downArrowRectangle As Rectangle
    Protected mLargeChange As Integer
    Protected mSmallChange As Integer
    Protected mMinimum As Integer
    Protected mMaximum As Integer
    Protected mValue As Integer
    ''' <summary>
    ''' Offset of the pointer from the thumb's top edge at mouse-down, measured in track
    ''' coordinates, so a drag keeps the same grabbed spot under the cursor.
    ''' </summary>
    Private clickPoint As Integer
    ''' <summary>
    ''' Thumb position in pixels from the top of the track (below the up arrow), kept between 0 and
    ''' the track height minus the thumb height.
    ''' </summary>
    Private thumbTop As Integer
    Private isMouseOver As Boolean
    Private isMouseDown As Boolean
    Private isDragging As Boolean
    Private mPreviousWidth As Integer
    Private isArrowClicked As Boolean
    Private mScrollStep As Integer

    Public Shadows Event Scroll As EventHandler
    Public Event ValueChanged As EventHandler

    <Category("Behavior"), Browsable(True), DefaultValue(False), Description("LargeChange"), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property LargeChange() As Integer
      Get
        Return mLargeChange
      End Get
      Set(ByVal value As Integer)
        ' Range and step setters only repaint; they neither clamp the current Value nor move the
        ' thumb, so thumbTop is refreshed on the next Value change or thumb movement.
        mLargeChange = value
        Invalidate()
      End Set
    End Property

    <Category("Behavior"), Browsable(True), DefaultValue(False), Description("SmallChange"), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property SmallChange() As Integer
      Get
        Return mSmallChange
      End Get
      Set(ByVal value As Integer)
        mSmallChange = value
        Invalidate()
      End Set
    End Property

    <Category("Behavior"), Browsable(True), DefaultValue(False), Description("Minimum"), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property Minimum() As Integer
      Get
        Return mMinimum
      End Get
      Set(ByVal value As Integer)
        mMinimum = value
        Invalidate()
      End Set
    End Property

    <Category("Behavior"), Browsable(True), DefaultValue(False), Description("Maximum"), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property Maximum() As Integer
      Get
        Return mMaximum
      End Get
      Set(ByVal value As Integer)
        mMaximum = value
        Invalidate()
      End Set
    End Property

    <Category("Behavior"), Browsable(True), DefaultValue(False), Description("Value"), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property Value() As Integer
      Get
        Return mValue
      End Get
      Set(ByVal value As Integer)
        ' The accepted range is 0 to Maximum - Minimum - LargeChange, so with Maximum 100, Minimum
        ' 0 and LargeChange 10 a value of 120 is stored as 90.
        Dim maxValue As Integer = Maximum - Minimum - LargeChange
        If value < 0 Then
          value = 0
        ElseIf value > maxValue Then
          value = maxValue
        End If

        ' An unchanged value leaves the thumb and display alone; the setter never raises
        ' ValueChanged or Scroll, only UpdateValue does.
        If mValue = value Then
          Exit Property
        End If

        mValue = value

        Dim trackHeight As Integer = 0
        Dim thumbHeight As Integer = GetThumbHeight(trackHeight)
        Dim pixelRange As Integer = trackHeight - thumbHeight
        Dim realRange As Integer = Maximum - Minimum - LargeChange
        Dim perc As Single = 0.0F
        If realRange <> 0 Then
          perc = CSng(mValue) / CSng(realRange)
        End If

        ' Example: value 45 of range 90 is 0.5; a 200-pixel track with a 56-pixel thumb leaves 144
        ' pixels, so thumbTop becomes 72.
        Dim top As Single = perc * pixelRange
        thumbTop = CInt(Math.Truncate(top))

        Invalidate()
      End Set
    End Property

    <Category("Skin"), Browsable(True), DefaultValue(False), Description("Up Arrow Graphic"), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property ThumbMiddleImage() As Image
      Get
        Return mThumbMiddleImage
      End Get
      Set(ByVal value As Image)
        mThumbMiddleImage = value
      End Set
    End Property

    <Category("Skin"), Browsable(True), DefaultValue(False), Description("BackgroundImage"), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property BackImage() As Image
      Get
        Return mBackImage
      End Get
      Set(ByVal value As Image)
        mBackImage = value
        If mBackImage IsNot Nothing Then
          ' The control takes the background image's width so the skin fills it exactly.
          Width = mBackImage.Width
        End If
        Invalidate()
      End Set
    End Property

    <Category("Skin"), Browsable(True), DefaultValue(False), Description("BackgroundImage"), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property UpArrowImage() As Image
      Get
        Return mUpArrowImage
      End Get
      Set(ByVal value As Image)
        mUpArrowImage = value
        Invalidate()
      End Set
    End Property

    <Category("Skin"), Browsable(True), DefaultValue(False), Description("BackgroundImage"), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property DownArrowImage() As Image
      Get
        Return mDownArrowImage
      End Get
      Set(ByVal value As Image)
        mDownArrowImage = value
        Invalidate()
      End Set
    End Property

    Public Overrides Property AutoSize() As Boolean
      Get
        Return MyBase.AutoSize
      End Get
      Set(ByVal value As Boolean)
        MyBase.AutoSize = value
        ' Turning AutoSize on snaps the width to the background image, or to mPreviousWidth when
        ' there is none; turning it off leaves the width as it is.
        If MyBase.AutoSize Then
          If mBackImage IsNot Nothing Then
            Width = mBackImage.Width
          Else
            Width = mPreviousWidth
          End If
          Invalidate()
        End If
      End Set
    End Property

    Private Sub CustomScrollbar_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
      Dim p As Point = PointToClient(Cursor.Position)
      If thumbRectangle.Contains(p) Then
        If UpArrowImage IsNot Nothing Then
          ' Subtracting the up arrow height turns the client Y into a track Y, matching the
          ' arrowHeight that MoveThumb adds back.
          clickPoint = p.Y - thumbTop - UpArrowImage.Height
        Else
          clickPoint = p.Y - thumbTop
        End If
        isMouseDown = True
      Else
        ' A press anywhere other than the thumb steps toward the arrow or click point and starts
        ' the repeat timer.
        ProcessClick(p)
      End If
    End Sub

    Private Sub CustomScrollbar_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
      ' Clearing isArrowClicked and stopping the timer ends the repeated stepping that
      ' ProcessClick started.
      isMouseDown = False
      isDragging = False
      isArrowClicked = False
      If tmrInDownOrUp.Enabled Then
        tmrInDownOrUp.Enabled = False
      End If
    End Sub

    Private Sub CustomScrollbar_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
      If isMouseDown Then
        ' A drag begins on the first move after a press on the thumb; moves without a prior thumb
        ' press do nothing.
        isDragging = True
      End If
      If isDragging Then
        MoveThumb(e.Y)
      End If
    End Sub

    Public Sub CustomScrollbar_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
      Dim realRange As Integer = Maximum - Minimum - LargeChange
      Dim trackHeight As Integer = 0
      Dim thumbHeight As Integer = GetThumbHeight(trackHeight)
      Dim pixelRange As Integer = trackHeight - thumbHeight
      ' Wheel up passes a positive step, which ScrollThumb subtracts from thumbTop, moving the
      ' thumb up; the step is in pixels, not value units.
      If e.Delta > 0 Then
        ScrollThumb(realRange, pixelRange, mScrollStep)
      Else
        ScrollThumb(realRange, pixelRange, 0 - mScrollStep)
      End If
    End Sub

    Private Sub MoveThumb(ByVal y As Integer)
      Dim realRange As Integer = Maximum - Minimum - LargeChange
      Dim spot As Integer = clickPoint
      Dim trackHeight As Integer = 0
      Dim thumbHeight As Integer = GetThumbHeight(trackHeight)
      Dim pixelRange As Integer = trackHeight - thumbHeight
      Dim arrowHeight As Integer = 0

      If mUpArrowImage IsNot Nothing Then
        arrowHeight = UpArrowImage.Height
      End If

      ' Drags are ignored when there is no value range or the thumb fills the track, which also
      ' keeps UpdateValue from dividing by zero.
      If isMouseDown AndAlso realRange > 0 AndAlso pixelRange > 0 Then
        ' Removing the arrow height and grab offset keeps the grabbed point under the cursor; the
        ' result is clamped to 0 through pixelRange.
        Dim newThumbTop As Integer = y - (arrowHeight + spot)
        If newThumbTop < 0 Then
          thumbTop = 0
        ElseIf newThumbTop > pixelRange Then
          thumbTop = pixelRange
        Else
          thumbTop = newThumbTop
        End If

        UpdateValue(pixelRange)
      End If
    End Sub

    ''' <summary>
    ''' Converts thumbTop back to a value, the reverse of the Value setter: thumbTop 72 of 144
    ''' pixels with range 90 gives 45.
    ''' </summary>
    Private Sub UpdateValue(ByVal pixelRange As Integer)
      Dim perc As Single = CSng(thumbTop) / CSng(pixelRange)
      Dim newValue As Single = perc * (Maximum - Minimum - LargeChange)

      ' Writes the field directly rather than through Value, so thumbTop is not recalculated from
      ' the rounded value and the thumb stays exactly where it was put.
      mValue = CInt(newValue)
      Invalidate()

      ' Both events fire on every call, even when the rounded value did not change.
      RaiseEvent ValueChanged(Me, New EventArgs())
      RaiseEvent Scroll(Me, New EventArgs())
    End Sub

    Private Sub ScrollThumb(ByVal realRange As Integer, ByVal pixelRange As Integer, ByVal delta As Integer)
      If realRange > 0 AndAlso pixelRange > 0 Then
        ' A positive delta moves the thumb up and stops at 0; a negative delta moves it down and
        ' stops at pixelRange.
        Dim newThumbTop As Integer = thumbTop - delta
        If delta >= 0 Then
          If newThumbTop >= 0 Then
            thumbTop = newThumbTop
          Else
            thumbTop = 0
          End If
        Else
          If newThumbTop > pixelRange Then
            thumbTop = pixelRange
          Else
            thumbTop = newThumbTop
          End If
        End If

        UpdateValue(pixelRange)
      End If
    End Sub

    Private Sub ProcessClick(ByVal loc As Point)
      Dim realRange As Integer = Maximum - Minimum - LargeChange
      Dim trackHeight As Integer = 0
      Dim thumbHeight As Integer = GetThumbHeight(trackHeight)
      Dim pixelRange As Integer = trackHeight - thumbHeight

      If upArrowRectangle.Contains(loc) Then
        isArrowClicked = True
        ' The arrows step the thumb by SmallChange pixels, up for the up arrow and down for the
        ' down arrow.
        ScrollThumb(realRange, pixelRange, SmallChange)
      ElseIf downArrowRectangle.Contains(loc) Then
        isArrowClicked = True
        ScrollThumb(realRange, pixelRange, 0 - SmallChange)
      Else
        isArrowClicked = True
        ' Clicks on the track step the thumb toward the pointer by mScrollStep pixels, measured
        ' from the thumb's centre.
        If thumbRectangle.Y + thumbRectangle.Height / 2 > loc.Y Then
          ' Stepping happens only while the pointer is more than one step from the centre, so a
          ' held button stops the thumb near the pointer instead of making it jump past. Example:
          ' thumb at Y 40, height 56 gives centre 68; a click at Y 150 is 82 away, so the thumb
          ' moves down if mScrollStep is below 82.
          If thumbRectangle.Y + thumbRectangle.Height / 2 - loc.Y > mScrollStep Then
            ScrollThumb(realRange, pixelRange, mScrollStep)
          End If
        ElseIf thumbRectangle.Y + thumbRectangle.Height / 2 < loc.Y Then
          If loc.Y - (thumbRectangle.Y + thumbRectangle.Height / 2) > mScrollStep Then
            ScrollThumb(realRange, pixelRange, 0 - mScrollStep)
          End If
        End If
      End If

      If Not tmrInDownOrUp.Enabled Then
        ' While the button is held, each timer tick calls ProcessClick again with the current
        ' pointer position.
        tmrInDownOrUp.Enabled = True
      End If
    End Sub

    ''' <summary>
    ''' Returns the thumb height and sets trackHeight through the ByRef argument to the control
    ''' height, minus both arrow heights only when both arrow images are set.
    ''' </summary>
    Private Function GetThumbHeight(Optional ByRef trackHeight As Integer = 0) As Integer
      If UpArrowImage IsNot Nothing AndAlso DownArrowImage IsNot Nothing Then
        trackHeight = Height - UpArrowImage.Height - DownArrowImage.Height
      Else
        trackHeight = Height
      End If

      ' The thumb takes the share of the track that LargeChange is of Maximum: 200 * 10 / 100
      ' gives 20 pixels.
      Dim thumbHeightF As Single = If(Maximum <> 0, CSng(trackHeight) * CSng(LargeChange) / Maximum, CSng(trackHeight))
      Dim thumbHeight As Integer = CInt(Math.Truncate(thumbHeightF))

      If thumbHeight > trackHeight Then
        thumbHeight = trackHeight
        thumbHeightF = trackHeight
      End If

      ' The 56-pixel minimum is applied after the cap, so a track shorter than 56 yields a thumb
      ' taller than the track and a negative pixelRange, which the movement methods ignore.
      If thumbHeight < 56 Then
        thumbHeight = 56
        thumbHeightF = trackHeight
      End If

      Return thumbHeight
    End Function

    Private Sub tmrInDownOrUp_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrInDownOrUp.Tick
      ' Ticks do nothing once a mouse-up has cleared the click flag.
      If Not isArrowClicked Then
        Return
      End If

      Dim newPoint As Point = PointToClient(Cursor.Position)
      ProcessClick(newPoint)
    End Sub

  End Class
End Namespace
