' Shows one shared, borderless tip window with a single-line message painted on a background image
' sized to the text, and hides it three seconds after it appears. ShowTip creates the window on
' first use or repaints it through SetInfo, then places it below a control or centers it on
' screen. If the window is already visible, ShowTip restarts the three-second timer instead of
' showing it again. HideTip hides the window only for the control recorded in Tag, and both shared
' methods work under one lock.
Imports System.Drawing.Drawing2D

Namespace quameVik
Public Class frmTipInfo
    Inherits Welmero.Components.PNGControlForm

    ''' <summary>
    ''' Serializes creation, repainting and hiding of the single shared instance.
    ''' </summary>
    Private Shared objLock As Object = New Object
    Private Shared tipInfoMore As frmTipInfo

    Friend WithEvents mTimerShow As Timer

    Public Sub New(ByVal strInfo As String)
        '默认初始SkinForm设置
        Me.CanbeMove = False
        Me.CanResize = False

        Me.ShowInTaskbar = False
        Me.PNGForm.ShowInTaskbar = False
        Me.TopLevel = True
        Me.mTimerShow = New Timer

        Me.mTimerShow.Interval = 3000

        SetInfo(strInfo)
    End Sub

    Private Sub mTimerShow_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mTimerShow.Tick
        ' Stopping first makes the timer fire once per showing.
        Me.mTimerShow.Stop()

        If Me.Visible Then
            Me.Hide()
        End If
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)

        ' The hide countdown starts only once the window is actually on screen.
        Me.mTimerShow.Start()
    End Sub

    Public Sub SetInfo(ByVal strInfo As String)
        'Img

        Dim iWidth As Integer = 0

        Dim iDiff As Padding

        Dim g As Graphics

        Dim bmpNew As Bitmap

        Dim imgInfoBg As Image

        Dim sizeText As Size

        iDiff = New Padding(5, 12, 5, 3)

        sizeText = TextRenderer.MeasureText(strInfo, Me.Font)

        ' With insets of 5 left and right, a text 120 pixels wide gives a 130-pixel image, while
        ' the height always comes from the background image.
        iWidth = sizeText.Width + iDiff.Horizontal

        imgInfoBg = My.Resources.frm_bg_Tip

        bmpNew = New Bitmap(iWidth, imgInfoBg.Height)

        g = Graphics.FromImage(bmpNew)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g.SmoothingMode = SmoothingMode.AntiAlias
        ' Clearing to transparent black leaves only the drawn background and text visible in the
        ' PNG background.
        g.Clear(Color.FromArgb(0))

        Welmero.Components.GuiHelper.DrawImage(g, New Rectangle(0, 0, bmpNew.Width, bmpNew.Height), New Welmero.Components.tbSplitStructure(55, 12, 10, 3), imgInfoBg)

        Dim rect As New Rectangle(iDiff.Left, iDiff.Top, bmpNew.Width - iDiff.Horizontal, bmpNew.Height - iDiff.Vertical)

        Welmero.Components.GuiHelper.DrawText(g, strInfo, Me.Font, rect, Color.FromArgb(123, 93, 3), Color.Transparent, ContentAlignment.MiddleCenter)
        g.Dispose()

        ' The form follows the bitmap size so the PNG background fits exactly.
        If Me.Size <> bmpNew.Size Then
            Me.Size = bmpNew.Size
        End If

        Me.PNGForm.SetPngBackground(bmpNew, 255)

        ' The bitmap is released only after SetPngBackground has taken it.
        bmpNew.Dispose()
    End Sub

    Public Sub TimerEnalbed(ByVal blnEnabled As Boolean)
        ' ShowTip calls this with False and then True so that an already running countdown
        ' restarts from zero.
        If mTimerShow.Enabled <> blnEnabled Then
            If blnEnabled Then
                mTimerShow.Start()
            Else
                Me.mTimerShow.Stop()
            End If
        End If
    End Sub

    Public Shared Sub ShowTip(ByVal strInfo As String, ByVal ctl As Control, ByVal align As HorizontalAlignment, Optional ByVal diffY As Integer = 0)
        SyncLock objLock
            If tipInfoMore Is Nothing Then
                tipInfoMore = New frmTipInfo(strInfo)
            Else
                tipInfoMore.SetInfo(strInfo)
            End If

            '目标控件
            If ctl IsNot Nothing Then
                tipInfoMore.StartPosition = FormStartPosition.Manual

                If align = HorizontalAlignment.Left Then
                    Dim pt As Point = ctl.PointToScreen(New Point(0, ctl.Height))

                    ' A positive diffY lifts the tip up over the control's bottom edge.
                    tipInfoMore.Location = New Point(pt.X, pt.Y - diffY)
                ElseIf align = HorizontalAlignment.Right Then
                    Dim pt As Point = ctl.PointToScreen(New Point(ctl.Width, ctl.Height))

                    tipInfoMore.Location = New Point(pt.X - tipInfoMore.Width, pt.Y - diffY)
                ElseIf align = HorizontalAlignment.Center Then
                    Dim pt As Point = ctl.PointToScreen(New Point(0, ctl.Height))
                    ' A control 200 wide and a tip 130 wide give an offset of (200-130)\2 = 35
                    ' from the control's left edge.
                    tipInfoMore.Location = New Point((pt.X + (ctl.Width - tipInfoMore.Width) \ 2), pt.Y - diffY)
                End If
            Else
                tipInfoMore.StartPosition = FormStartPosition.CenterScreen
            End If

            ' Show raises OnShown, which starts the timer, and a visible tip only has its timer
            ' stopped here.
            If Not tipInfoMore.Visible Then
                tipInfoMore.Show()
            Else
                tipInfoMore.TimerEnalbed(False)
            End If

            ' The owning control is stored so that HideTip can match it.
            tipInfoMore.Tag = ctl
            tipInfoMore.TopMost = True
            tipInfoMore.TimerEnalbed(True)
        End SyncLock
    End Sub

    Public Shared Sub HideTip(ByVal ctl As Control)
        SyncLock objLock
            If tipInfoMore Is Nothing Then Exit Sub

            ' A reference comparison means a hide request from any other control leaves the tip
            ' showing.
            If tipInfoMore.Tag Is ctl Then
                tipInfoMore.Hide()
            End If
        End SyncLock
    End Sub
End Class
End Namespace
