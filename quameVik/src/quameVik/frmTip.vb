' A single shared toast-style tip window draws a name line and an info line onto a bitmap
' background and hides itself when its timer ticks. ShowTip creates the instance on first use and
' reuses it afterwards, all under one lock. Each call redraws the content through SetInfo, places
' the window and shows it if it is hidden. It then restarts the timer, so the tip stays up for one
' full interval counted from the most recent call.
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmTip

    ''' <summary>
    ''' The instance is created lazily by ShowTip and kept after hiding, so every later tip reuses
    ''' the same window.
    ''' </summary>
    Private Shared mFrmTip As frmTip
    Private Shared mSyncObject As New Object

    Public Sub New(ByVal strName As String, ByVal strInfo As String)
        MyBase.New()
        InitializeComponent()
        SetInfo(strName, strInfo)
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimerShow.Tick
        ' Stopping first makes the tip hide once per showing; ShowTip starts the timer again for
        ' the next tip.
        mTimerShow.Stop()
        If Me.Visible Then
            Me.Hide()
        End If
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)

        MyBase.OnShown(e)
        mTimerShow.Start()

    End Sub

    Public Sub SetInfo(ByVal strName As String, ByVal strInfo As String)
        Dim bmpUI As Bitmap
        Dim grpBG As Graphics
        Dim backImage As Image
        Dim textRect As Rectangle

        backImage = My.Resources.frm_bg_Tip_down

        bmpUI = New Bitmap(260, 60)
        grpBG = Graphics.FromImage(bmpUI)

        grpBG.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        grpBG.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        grpBG.Clear(Color.FromArgb(0))

        GuiHelper.DrawImage(grpBG, New Rectangle(0, 0, bmpUI.Width, bmpUI.Height), _
            New tbSplitStructure(10, 3, 55, 12), backImage)

        Dim padding As New Padding(5, 3, 5, 12)

        ' With padding 5,3,5,12 the top rectangle is (5,3,250,22), because (60-15)\2=22; the
        ' second starts at y=25, so strName fills the upper band and strInfo the lower one.
        textRect = New Rectangle(padding.Left, padding.Top, bmpUI.Width - padding.Horizontal, (bmpUI.Height - padding.Vertical) \ 2)
        Dim namePrintRect As New Rectangle(textRect.Left, textRect.Bottom, textRect.Width, textRect.Height)

        GuiHelper.DrawText(grpBG, strName, Me.Font, textRect, Color.FromArgb(123, 93, 3), _
                               Color.Transparent, ContentAlignment.MiddleLeft, True, True)


        GuiHelper.DrawText(grpBG, strInfo, Me.Font, namePrintRect, Color.FromArgb(123, 93, 3), _
                              Color.Transparent, ContentAlignment.MiddleLeft, True, True)
        grpBG.Dispose()

        ' Resizing to the bitmap keeps the form's bounds equal to the 260x60 background.
        If Me.Size <> bmpUI.Size Then Me.Size = bmpUI.Size

        MyBase.PNGForm.SetPngBackground(bmpUI, 255)
        bmpUI.Dispose()
    End Sub

    Public Sub TimerEnalbed(ByVal blnEnabled As Boolean)
        ' Returning early keeps a redundant call from restarting a running timer.
        If mTimerShow.Enabled = blnEnabled Then Exit Sub

        If blnEnabled Then
            mTimerShow.Start()
        Else
            mTimerShow.Stop()
        End If

    End Sub

    Public Shared Sub ShowTip(ByVal strName As String, ByVal strInfo As String, ByVal frmMain As Form)

        SyncLock mSyncObject
            If mFrmTip Is Nothing Then
                mFrmTip = New frmTip(strName, strInfo)
            Else
                mFrmTip.SetInfo(strName, strInfo)
            End If

            If frmMain Is Nothing Then

                mFrmTip.StartPosition = FormStartPosition.Manual
                Dim rcPar As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
                ' With no owner form, the tip sits at the bottom-right of the primary screen's
                ' working area, 3 pixels in from the right edge.
                mFrmTip.Location = New Point(rcPar.Right - mFrmTip.Width - 3, rcPar.Bottom - mFrmTip.Height)
            Else
                mFrmTip.StartPosition = FormStartPosition.Manual
                ' The offset is measured from frmMain's client origin and converted to screen
                ' coordinates, placing the tip near that form's lower-right corner.
                mFrmTip.Location = frmMain.PointToScreen(New Point( _
                    frmMain.Width - mFrmTip.Width - 18, frmMain.Height - mFrmTip.Height - 26 - 3))
            End If

            ' A tip that is already visible has its timer stopped here and restarted below, which
            ' resets the hide countdown.
            If mFrmTip.Visible Then
                mFrmTip.TimerEnalbed(False)
            Else
                mFrmTip.Show()
            End If

            mFrmTip.TopMost = True
            mFrmTip.TimerEnalbed(True)
        End SyncLock

    End Sub


End Class

End Namespace
