' Builds and runs a custom modal message box whose buttons, optional check box and optional icon
' follow the standard MessageBox options. Every public Show overload funnels into ShowMessage.
' ShowMessage constructs the form, attaches a Form owner, runs the dialog through ShowDialogSafe,
' then disposes the tooltip and the form. Buttons are created in a fixed order for each
' MessageBoxButtons value and kept in m_lstButtons, and that order drives relabelling, default
' focus and right-to-left placement. The clicked button's DialogResult, stored in its Tag, closes
' the form, and after ShowDialog returns the check box state is copied back to the caller's ByRef
' flag.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class tbMessageBox : Inherits tbBaseGuiForm

    Private m_strText As String
    Private m_msgButtons As MessageBoxButtons
    Private m_msgIcon As MessageBoxIcon
    Private m_defaultButton As MessageBoxDefaultButton
    ''' <summary>
    ''' m_rectIcon and m_rectText are the targets OnPaint draws the icon and the message text into.
    ''' </summary>
    Private m_rectIcon As Rectangle
    Private m_rectText As Rectangle
    ''' <summary>
    ''' m_sizeButton is applied to every created button and is also used to centre the check box
    ''' vertically on the button row.
    ''' </summary>
    Private m_sizeIcon, m_sizeButton, m_sizeText As Size
    Private m_imgIcon As Image
    Private m_toolTip As ToolTip
    Private m_chkCheck As tbCheckBox
    ''' <summary>
    ''' Buttons are kept in creation order, so index 0 is the first button of the chosen set:
    ''' OnShown maps Button1 to it and SetButtonLocation places it leftmost.
    ''' </summary>
    Private m_lstButtons As List(Of tbButton)
    ''' <summary>
    ''' When True, ticking the check box shows a warning balloon; it is set from the blnDelFile
    ''' argument of the longest owner overload.
    ''' </summary>
    Private m_blnDelFile As Boolean

    ''' <summary>
    ''' Matches ShowDialogSafe's signature so that the call can be re-issued on the form's own
    ''' thread via Invoke.
    ''' </summary>
    Private Delegate Function ShowDialogHandler(ByVal msgbox As tbMessageBox, ByRef blnChecked As Boolean) As DialogResult

#Region "復選框"
    ''' <summary>
    ''' Returns False whenever no check box was created, so callers that passed no check text always
    ''' get False back.
    ''' </summary>
    Friend ReadOnly Property IsChecked() As Boolean
        Get
            Return m_chkCheck IsNot Nothing AndAlso m_chkCheck.Checked
        End Get
    End Property

    Private Sub CreateCheckBox(ByVal strCheckText As String, ByVal blnChecked As Boolean)
        ' Null or empty text leaves m_chkCheck as Nothing, which both IsChecked and
        ' SetButtonLocation handle.
        If String.IsNullOrEmpty(strCheckText) Then Exit Sub

        m_chkCheck = New tbCheckBox()
        With m_chkCheck
            .Font = Common.CreateFont("", 9.0!, System.Drawing.FontStyle.Regular)
            .tbAutoSizeEx = True
            .Text = strCheckText
            .Checked = blnChecked
            .BackColor = Color.Transparent
            AddHandler .CheckedChanged, AddressOf OnCheckedChanged
        End With
        Me.Controls.Add(m_chkCheck)
    End Sub

    Private Sub OnCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Without the delete-file flag the check box is a plain option with no tooltip.
        If Not m_blnDelFile Then Exit Sub

        ' The tooltip is created on the first tick and then reused; ShowMessage disposes it after
        ' the dialog ends.
        If m_toolTip Is Nothing Then
            m_toolTip = New ToolTip()
            m_toolTip.IsBalloon = True
            m_toolTip.ToolTipIcon = ToolTipIcon.Warning
            m_toolTip.ToolTipTitle = Language.GetString("")
        End If

        If DirectCast(sender, CheckBox).Checked Then
            ' The balloon appears 70 pixels above the check box's origin and disappears after 3000
            ' ms; unticking hides it immediately.
            m_toolTip.Show(Language.GetString(""), DirectCast(sender, IWin32Window), New Point(0, -70), 3000)
        Else
            m_toolTip.Hide(DirectCast(sender, IWin32Window))
        End If
    End Sub
#End Region

    Private Function GetIconImage() As Image
        Dim img As Image = Nothing
        Select Case m_msgIcon
        End Select
        Return img
    End Function

#Region "Show Buttons"
    Private Function CreateButton(ByVal text As String, ByVal clr As Color, ByVal img As Image, _
                             ByVal ImgStyle As ImageState, _
                             ByVal dr As DialogResult) As tbButton
        ' Each button stores its DialogResult in Tag for OnButtonClick and is added to
        ' m_lstButtons and to Controls; the add order fixes its index.
        Dim btn As New tbButton()
        With btn
            .tbText = text
            .tbTextColor = clr
            .Font = Common.CreateFont("Arial", 9.0!, System.Drawing.FontStyle.Regular)
            .tbBackgroundImage = img
            .tbBackgroundImageState = ImgStyle
            .Tag = dr
            .tbSplit = "888777666119"
            .Size = m_sizeButton
            AddHandler .Click, AddressOf OnButtonClick
        End With

        m_lstButtons.Add(btn)
        Me.Controls.Add(btn)

        Return btn
    End Function

    Private Sub OnButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim btn As tbButton = DirectCast(sender, tbButton)
        If btn Is Nothing OrElse btn.Tag Is Nothing Then Exit Sub
        ' The Tag set in CreateButton becomes the result ShowDialog returns, and closing right
        ' after ends the modal loop.
        Me.DialogResult = CType(btn.Tag, DialogResult)
        Me.Close()
    End Sub

    Private Sub ShowButtons(ByVal str() As String)

        ' The first buttons get the blue image with white text and the last, dismissing one gets
        ' the white image with black text; YesNoCancel keeps both Yes and No blue. Any other value
        ' creates no buttons, leaving the list empty.
        Select Case m_msgButtons
            Case MessageBoxButtons.AbortRetryIgnore
                'abort,retry,ignore
                CreateButton(Language.GetString("终止"), Color.White, My.Resources.btn_4_blue, ImageState.Four, DialogResult.Abort)
                CreateButton(Language.GetString("重试"), Color.White, My.Resources.btn_4_blue, ImageState.Four, DialogResult.Retry)
                CreateButton(Language.GetString("忽略"), Color.Black, My.Resources.btn_4_white, ImageState.Four, DialogResult.Ignore)
            Case MessageBoxButtons.OK
                'ok
                CreateButton(Language.GetString("确定"), Color.White, My.Resources.btn_4_blue, ImageState.Four, DialogResult.OK)
            Case MessageBoxButtons.OKCancel
                'ok,cancel
                CreateButton(Language.GetString("确定"), Color.White, My.Resources.btn_4_blue, ImageState.Four, DialogResult.OK)
                CreateButton(Language.GetString("取消"), Color.Black, My.Resources.btn_4_white, ImageState.Four, DialogResult.Cancel)
            Case MessageBoxButtons.RetryCancel
                'retry,cancel
                CreateButton(Language.GetString("重试"), Color.White, My.Resources.btn_4_blue, ImageState.Four, DialogResult.Retry)
                CreateButton(Language.GetString("取消"), Color.Black, My.Resources.btn_4_white, ImageState.Four, DialogResult.Cancel)
            Case MessageBoxButtons.YesNo
                'yes,no
                CreateButton(Language.GetString("是"), Color.White, My.Resources.btn_4_blue, ImageState.Four, DialogResult.Yes)
                CreateButton(Language.GetString("否"), Color.Black, My.Resources.btn_4_white, ImageState.Four, DialogResult.No)
            Case MessageBoxButtons.YesNoCancel
                'yes,no,cancel
                CreateButton(Language.GetString("是"), Color.White, My.Resources.btn_4_blue, ImageState.Four, DialogResult.Yes)
                CreateButton(Language.GetString("否"), Color.White, My.Resources.btn_4_blue, ImageState.Four, DialogResult.No)
                CreateButton(Language.GetString("取消"), Color.Black, My.Resources.btn_4_white, ImageState.Four, DialogResult.Cancel)
        End Select

        ' Custom labels replace the localized ones by position. For example, YesNoCancel with
        ' {"Save", "Discard"} relabels Yes and No while Cancel keeps its label. Entries beyond the
        ' button count are ignored.
        If str Is Nothing OrElse str.Length <= 0 Then Exit Sub

        For i As Integer = 0 To m_lstButtons.Count - 1
            If i >= str.Length Then Exit For
            m_lstButtons(i).tbText = str(i)
        Next i

    End Sub

    Private Sub SetButtonLocation()
        ' The 10 and 15 pixels are the bottom and right margins, and buttons are bottom-aligned
        ' against them.
        Dim intBottom As Integer = Me.Height - 10
        Dim intRight As Integer = Me.Width - 15
        Dim intSpace As Integer = 5

        ' The loop walks from the last button so that it sits rightmost. For example, a width of
        ' 400 with 80-pixel buttons puts the last button at x 305; intRight then drops to 300 and
        ' the previous button goes to x 220.
        For i As Integer = m_lstButtons.Count - 1 To 0 Step -1
            Dim btn As tbButton = m_lstButtons(i)
            btn.Location = New Point(intRight - btn.Width, intBottom - btn.Height)
            intRight = intRight - btn.Width - intSpace
        Next i

        If m_chkCheck IsNot Nothing Then
            ' The check box sits 10 pixels left of the left padding and is centred on the nominal
            ' button height. For example, a height of 200, buttons of 30 and a box of 20 give
            ' intBottom 190 and y = 190 - 30 + 5 = 165.
            m_chkCheck.Location = New Point(Me.Padding.Left - 10, intBottom - m_sizeButton.Height + (m_sizeButton.Height - m_chkCheck.Height) \ 2)
        End If
    End Sub
#End Region

#Region "Overrides"
    Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        MyBase.OnFontChanged(e)
        ' A font change alters text measurement, so the form size is recomputed through
        ' ResetFormSize.
        Me.ResetFormSize()
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' This runs on every resize, so the buttons stay anchored to the bottom-right corner; it
        ' reads m_lstButtons, which must already exist when the first resize arrives.
        Me.SetButtonLocation()
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)

        Dim index As Integer = 0
        ' Overloads that pass 0 land on Button1, because Button1 is the zero value of
        ' MessageBoxDefaultButton; Button2 and Button3 map to list indices 1 and 2.
        Select Case m_defaultButton
            Case MessageBoxDefaultButton.Button1
                index = 0
            Case MessageBoxDefaultButton.Button2
                index = 1
            Case MessageBoxDefaultButton.Button3
                index = 2
        End Select

        ' A default index past the end, such as Button3 with OKCancel, leaves the initial focus
        ' wherever the form placed it.
        If m_lstButtons.Count > 0 AndAlso index < m_lstButtons.Count Then
            m_lstButtons(index).Focus()
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        MyBase.OnPaint(pe)

        Dim g As Graphics = pe.Graphics
        ' The text is drawn in black centred within m_rectText, regardless of ForeColor.
        If Not String.IsNullOrEmpty(m_strText) Then
            GuiHelper.DrawString(g, m_strText, Me.Font, m_rectText, Color.Black, ContentAlignment.MiddleCenter)
        End If

        ' The icon is scaled from the full image into m_rectIcon. MessageBoxIcon.None, which the
        ' overloads pass as 0, suppresses it even if an image is set.
        If m_imgIcon IsNot Nothing AndAlso m_msgIcon <> MessageBoxIcon.None Then
            g.DrawImage(m_imgIcon, m_rectIcon, New Rectangle(0, 0, m_imgIcon.Width, m_imgIcon.Height), GraphicsUnit.Pixel)
        End If
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)

        ' Closing the window without a button leaves Cancel. AbortRetryIgnore and YesNo have no
        ' Cancel button, so for them that result is replaced with Ignore or No.
        If Me.DialogResult = DialogResult.Cancel Then
            If m_msgButtons = MessageBoxButtons.AbortRetryIgnore Then
                Me.DialogResult = DialogResult.Ignore
            ElseIf m_msgButtons = MessageBoxButtons.YesNo Then
                Me.DialogResult = DialogResult.No
            End If
        End If
    End Sub
#End Region

#Region "Create dialog"
    ''' <summary>
    ''' Overloads that omit arguments pass 0, which means MessageBoxButtons.OK, MessageBoxIcon.None
    ''' and MessageBoxDefaultButton.Button1, with no check box and no custom labels.
    ''' </summary>
    Public Shared Function Show(ByVal text As String) As DialogResult

        Return ShowMessage(Nothing, text, String.Empty, 0, 0, 0, String.Empty, False, Nothing, False)

    End Function

    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String) As DialogResult

        Return ShowMessage(owner, text, String.Empty, 0, 0, 0, String.Empty, False, Nothing, False)

    End Function

    Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult

        Return ShowMessage(Nothing, text, caption, 0, 0, 0, String.Empty, False, Nothing, False)

    End Function

    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String) As DialogResult

        Return ShowMessage(owner, text, caption, 0, 0, 0, String.Empty, False, Nothing, False)

    End Function

    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult

        Return ShowMessage(Nothing, text, caption, buttons, 0, 0, String.Empty, False, Nothing, False)

    End Function

    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult

        Return ShowMessage(owner, text, caption, buttons, 0, 0, String.Empty, False, Nothing, False)

    End Function

    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult

        Return ShowMessage(Nothing, text, caption, buttons, icon, 0, String.Empty, False, Nothing, False)

    End Function

    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult

        Return ShowMessage(owner, text, caption, buttons, icon, 0, String.Empty, False, Nothing, False)

    End Function

    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult

        Return ShowMessage(Nothing, text, caption, buttons, icon, defaultButton, String.Empty, False, Nothing, False)

    End Function

    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult

        Return ShowMessage(owner, text, caption, buttons, icon, defaultButton, String.Empty, False, Nothing, False)

    End Function

    ''' <summary>
    ''' blnChecked sets the check box's initial state and receives its final state after the dialog.
    ''' </summary>
    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean) As DialogResult

        Return ShowMessage(Nothing, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing, False)

    End Function

    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean) As DialogResult

        Return ShowMessage(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing, False)

    End Function

    ''' <summary>
    ''' This is the only overload that enables the delete-file warning balloon.
    ''' </summary>
    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal blnDelFile As Boolean) As DialogResult

        Return ShowMessage(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing, blnDelFile)

    End Function

    ''' <summary>
    ''' arrButtonText relabels the buttons by position, as ShowButtons applies it.
    ''' </summary>
    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText As String()) As DialogResult

        Return ShowMessage(Nothing, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, False)

    End Function

    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText As String()) As DialogResult

        Return ShowMessage(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, False)
    End Function

    Private Shared Function ShowMessage(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText As String(), Optional ByVal blnDelFile As Boolean = False) As DialogResult

        Dim dr As DialogResult
        Dim msgbox As New tbMessageBox(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, blnDelFile)

        ' Only a Form owner is used; any other IWin32Window is ignored and the dialog opens
        ' unowned. Centering on the parent is skipped while the owner is minimized.
        If owner IsNot Nothing AndAlso TypeOf owner Is Form Then
            msgbox.Owner = DirectCast(owner, Form)
            If msgbox.Owner.WindowState <> FormWindowState.Minimized Then
                msgbox.StartPosition = FormStartPosition.CenterParent
            End If
        End If

        ' Disposal happens after ShowDialogSafe returns, so the result and the check state are
        ' read before the form is torn down.
        dr = ShowDialogSafe(msgbox, blnChecked)
        If msgbox.m_toolTip IsNot Nothing Then msgbox.m_toolTip.Dispose()
        msgbox.Dispose()

        Return dr
    End Function

    Private Shared Function ShowDialogSafe(ByVal msgbox As tbMessageBox, ByRef blnChecked As Boolean) As DialogResult
        If msgbox.InvokeRequired Then
            msgbox.Invoke(New ShowDialogHandler(AddressOf ShowDialogSafe), New Object() {msgbox, blnChecked})
        Else
            ' ShowDialog blocks until a button is clicked or the window is closed; IsChecked is
            ' read afterward while the form still exists.
            Dim dr As DialogResult = msgbox.ShowDialog()

            blnChecked = msgbox.IsChecked
            Return dr
        End If
    End Function
#End Region

End Class
End Namespace
