' Gives the main window its custom look, paints its background and handles its settings menu and
' dialog buttons. InitFormStyle sets the icon, rounded corners, moving, resizing, a localized
' title and a blue back color. On every background paint, OnPaintBackground lets the base class
' paint first, then DrawBackground stretches a title image across the top and a status image
' across the bottom, and strokes a rounded border built by CreatePkgPath. The IApplication members
' return the checked radio button and update the status label from any thread. OnShown runs the
' startup steps once the window first appears.
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Imports System.Drawing.Drawing2D

Namespace quameVik
Partial Public Class MainForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements IApplication

    ''' <summary>
    ''' GetClickedItem loops over this list, so it must be assigned before that method is called.
    ''' </summary>
    Private radioButtons As List(Of tbRadioButton)
    ''' <summary>
    ''' Holds the feedback window last opened, so OpenFeedBackForm can bring it forward instead of
    ''' opening a second one while it is still visible.
    ''' </summary>
    Private feedBackForm As frmFeedback

#Region "IApplication 成员"

    ''' <summary>
    ''' Returns the first checked button in list order, or Nothing when none is checked; because of
    ''' Exit For, the earlier button in the list wins if several are checked.
    ''' </summary>
    Public Function GetClickedItem() As tbRadioButton Implements IApplication.GetClickedItem
        Dim rb As tbRadioButton = Nothing
        For Each rdoBtn As tbRadioButton In radioButtons
            If rdoBtn.Checked Then
                rb = rdoBtn
                Exit For
            End If
        Next
        Return rb
    End Function

    ''' <summary>
    ''' When called from a thread that does not own lblState, it calls itself again on the owning
    ''' thread through a synchronous Invoke and then returns, so the label text is only ever set on
    ''' that thread.
    ''' </summary>
    Private Sub SetMessage(ByVal text As String) Implements IApplication.SetMessage
        If Me.lblState.InvokeRequired Then
            Me.lblState.Invoke(New Action(Of String)(AddressOf SetMessage), New Object() {text})
            Return
        End If
        Me.lblState.Text = text
    End Sub

#End Region ' IApplication 成员

    Private Sub InitFormStyle()
        Me.Icon = My.Resources.quameVik
        FilletRadius = 5
        CanbeMove = True
        tbGuiBackground = Nothing
        SetText(Me, I18N.FindString(CStr(CoreInfo.SystemName)))
        Me.BackColor = Color.FromArgb(20, 111, 184)
        CanResize = True
    End Sub

    Private Sub CreateGuiMaximizeBox()
        Dim blankSpace As Integer = 6
        ' The bitmap is 6 pixels larger than the form on every side, so an 800x600 form gives
        ' 812x612.
        Dim bg As New Bitmap(Me.Width + blankSpace * 2, Me.Height + blankSpace * 2)
        Dim g As Graphics = Graphics.FromImage(bg)
        Dim fnt As Font = Common.CreateFont(GuiFontFamily, 80, FontStyle.Regular)

        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.Clear(Color.Transparent)
        Dim rc As New Rectangle(0, 0, bg.Width, bg.Height)
        GuiHelper.DrawImage(g, rc, New tbSplitStructure(11), My.Resources.pnl_bg_notebar_count)

        Dim strText As String = "30"
        GuiHelper.DrawText(g, strText, fnt, rc, GuiForeColor, Color.Transparent, ContentAlignment.MiddleCenter)
        fnt.Dispose()
        g.Dispose()
        bg.Dispose()
    End Sub

#Region "创建 GUI 图形元素"

    ''' <summary>
    ''' Traces the outline clockwise from the top-left corner. betas, betae, offbottom and
    ''' bottomRadius set the size of the top-left, top-right, bottom-right and bottom-left corners,
    ''' and each corner is a Bezier with its control point at the rectangle's corner. For rc
    ''' (0,0,100,50) with all four set to 4, the top line runs from x 4 to 96 and the right side
    ''' from y 4 to 46. The last line ends where the first curve starts, and the caller disposes the
    ''' path.
    ''' </summary>
    Private Function CreatePkgPath(ByVal rc As RectangleF, ByVal betas As Single, ByVal betae As Single, ByVal offbottom As Single, ByVal bottomRadius As Single) As GraphicsPath
        Dim rad As Single, hgt As Single, sx As Single, sy As Single
        Dim path As GraphicsPath

        With rc
            sx = .X : sy = .Y
            rad = .Width
            hgt = .Height
            path = New GraphicsPath

            ' 左上角
            path.AddBezier(sx, sy + betas, sx, sy, sx + betas, sy, sx + betas, sy)

            ' 上边
            path.AddLine(sx + betas, sy, sx + rad - betae, sy)

            ' 右上角圆角
            path.AddBezier(sx + rad - betae, sy, sx + rad, sy, sx + rad, sy + betae, sx + rad, sy + betae)

            ' 右边
            path.AddLine(sx + rad, sy + betae, sx + rad, sy + hgt - offbottom)

            ' 右下角圆角
            path.AddBezier(sx + rad, sy + hgt - offbottom, sx + rad, sy + hgt, sx + rad - offbottom, sy + hgt, sx + rad - offbottom, sy + hgt)

            ' 底边
            path.AddLine(sx + rad - offbottom, sy + hgt, sx + bottomRadius, sy + hgt)

            ' 左下角圆角
            path.AddBezier(sx + bottomRadius, sy + hgt, sx, sy + hgt, sx, sy + hgt - bottomRadius, sx, sy + hgt - bottomRadius)

            ' 左边
            path.AddLine(sx, sy + hgt - bottomRadius, sx, sy + betas)
        End With
        Return path
    End Function

    Private Sub DrawBackground(ByVal g As Graphics)
        Dim borderColor As Color = Color.FromArgb(94, 143, 182)
        Dim newColor As Color = Color.FromArgb(110, 188, 237)
        Dim titleColor As Color = Color.FromArgb(62, 166, 231)
        Dim backColor As Color = Color.FromArgb(233, 237, 243)
        Dim rc As Rectangle
        Dim path As GraphicsPath
        Dim corner As Integer = 5
        Dim r As Integer = corner - 1
        Dim rectButtons As Rectangle
        Dim rectTitle As Rectangle
        Dim imgTitle As Image, imgButtons As Image

        imgButtons = My.Resources.comp_main_title_ico
        ' The rectangle is one pixel smaller than the form, so the border stroked along its right
        ' and bottom edges stays inside the drawing area; r is 4 for all corners.
        rc = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        rectTitle = New Rectangle(rc.Left + 1, rc.Top + 1, rc.Width - 1, 83)
        path = CreatePkgPath(rc, r, r, r, r)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        GuiHelper.DrawImage(g, New Rectangle(rc.Left, rc.Top + 1, rc.Width, 82), New tbSplitStructure(3), imgButtons)

        imgTitle = My.Resources.pnl_bg_state
        ' Anchored to the bottom by the image's own height: with a form 600 high and an image 30
        ' high it starts at y 569 and ends at 599, inside the border.
        rectButtons = New Rectangle(1, Me.Height - 1 - imgTitle.Height, Me.Width - 2, imgTitle.Height)
        GuiHelper.DrawImage(g, rectButtons, New tbSplitStructure(2, 10, 2, 10), imgTitle)

        ' 绘制边框
        GuiHelper.DrawPath(g, GuiHelper.GetCachePen(borderColor), path)
        path.Dispose()
        imgButtons.Dispose()
    End Sub

#End Region ' 创建 GUI 图形元素

#Region "处理窗体及控件重绘事件"

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The base class paints first, so the custom images and border are drawn on top of it.
        MyBase.OnPaintBackground(e)
        DrawBackground(e.Graphics)
    End Sub

#End Region ' 处理窗体及控件重绘事件

#Region "添加菜单事件处理函数"
    Private Sub btn_Setting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Setting.Click
        Dim mnuMain As Object = Me.menuMain
        Dim pnlTitle As Object = pnlState
        ' Opens the menu at the left edge of pnlState, directly below it.
        CType(mnuMain, tbContextMenuStrip).Show(CType(pnlTitle, tbPanel), New Point(0, CType(pnlTitle, tbPanel).Height))
    End Sub

    Private Sub tsmEditUserName_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.EditUserName()
    End Sub
#End Region          ' 添加菜单事件处理函数

    Private Sub tsmSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSetting.Click
        ' Each click opens a new modeless settings window owned by this form.
        Dim frm As New frmSetting(-1)
        frm.Show(Me)
    End Sub

    Private Sub tsmCheckUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ProcForm.Instance.StartToCheckUpdate(True)
    End Sub

    Private Sub tsmSkin_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tsmAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmAbout.Click
        Dim form As New frmAbout
        form.Show(Me)
    End Sub

    ''' <summary>
    ''' A feedback window that exists but is hidden or closed is replaced with a new one.
    ''' </summary>
    Private Sub OpenFeedBackForm(ByVal sender As Object, ByVal e As EventArgs)
        If feedBackForm IsNot Nothing Then
            If feedBackForm.Visible Then
                feedBackForm.Activate()
                Return
            End If
        End If

        feedBackForm = New frmFeedback(Me)
        ' Centers the window over the main form: with the main form at x 100 and 800 wide, and a
        ' feedback window 400 wide, x = 100 + (800 - 400) / 2 = 300.
        feedBackForm.Location = New Point(CInt(Me.Location.X + (Me.Width - feedBackForm.Width) / 2), CInt(Me.Location.Y + (Me.Height - feedBackForm.Height) / 2))
        ' Manual start position keeps the computed location when Show is called.
        feedBackForm.StartPosition = FormStartPosition.Manual
        If Not feedBackForm.Visible Then
            feedBackForm.Show(Me)
        End If
    End Sub

    Private Sub btnFeedBack_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Places the feedback button just left of the settings button, with a one-pixel gap.
        btnFeedBack.Location = New Point(btn_Setting.Left - btnFeedBack.Width - 1, btnFeedBack.Top)
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
        Me.OnIdentifyDevice(Me, e)

        ' The device is only set online when the iTunes check passes.
        If Common.CheckiTunesInstall() Then
            MobileDeviceManager.Instance.SetDeviceOnline()
        End If
        ProcForm.Instance.SetVirtualMemory()

        ' The splash closes only after device setup and the virtual-memory step, and the update
        ' check starts after that.
        ProcForm.Instance.CloseSplash()
        ProcForm.Instance.StartToCheckUpdate(True)
    End Sub

End Class
End Namespace
