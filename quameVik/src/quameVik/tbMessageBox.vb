' Shows a modal message box that replaces the standard one with a styled form. The shared Show
' overloads all funnel into ShowMessage, which builds an instance, picks an owner form, marks the
' default button in blue and passes the form to ShowMessageBox for a modal display. The arr list
' is the shared spine: AddButton fills it in order, ButtonLocation lays it out from right to left,
' OnShown focuses the default entry, and OnButtonClick turns the clicked entry's Tag into the
' DialogResult. An optional checkbox reports its final state back through the ByRef blnChecked
' argument once the dialog closes.
Imports Welmero.CoreFoundation

Namespace quameVik
    Partial Public Class tbMessageBox
        Inherits Welmero.Components.tbBaseGuiForm

        ''' <summary>
        ''' Message text painted by OnPaint into rctText; nothing is drawn when it is Nothing or
        ''' empty.
        ''' </summary>
        Private strText As String
        ''' <summary>
        ''' Selected button set, read by InitButtons to choose which buttons to create and by
        ''' OnClosed to remap a Cancel result.
        ''' </summary>
        Private btns As MessageBoxButtons
        Private icn As MessageBoxIcon
        ''' <summary>
        ''' Requested default button, turned into an index into arr by OnShown.
        ''' </summary>
        Private df As MessageBoxDefaultButton
        Private rctText As Rectangle
        Private rctIcon As Rectangle
        Private nSizeText As Size
        ''' <summary>
        ''' Size given to every button by AddButton; ButtonLocation also uses its height to centre
        ''' the checkbox vertically beside the button row.
        ''' </summary>
        Private nSizeButton As Size
        Private nSizeCheck As Size
        Private imgIcon As Image
        ''' <summary>
        ''' Optional checkbox; stays Nothing when no checkbox text is given, and CheckBoxChecked and
        ''' ButtonLocation both check for that.
        ''' </summary>
        Private cb As Welmero.Components.tbCheckBox
        ''' <summary>
        ''' Buttons in creation order, which is also left-to-right screen order; index 0, 1 and 2
        ''' match Button1, Button2 and Button3 of MessageBoxDefaultButton.
        ''' </summary>
        Private arr As List(Of Welmero.Components.tbButton)
        Private fntText As Font
        ''' <summary>
        ''' Balloon tooltip created lazily by the checkbox handler and disposed by ShowMessage after
        ''' the dialog returns.
        ''' </summary>
        Private tooltips As ToolTip
        Private blnShowToolTips As Boolean

#Region "Initialize "

        ''' <summary>
        ''' Sets window behaviour, base-form styling and the close button, and stores the font
        ''' OnPaint uses for the message text.
        ''' </summary>
        Private Sub Init()
            Me.TopMost = False
            Me.ShowInTaskbar = True
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Icon = My.Resources.quameVik
            Me.BackColor = Color.FromArgb(156, 156, 156)
            Me.tbShowWatermark = False
            Me.tbShowTitleOnForm = True
            Me.tbSplit = "700"
            Me.tbGuiBackground = My.Resources.pnl_bg_info
            Me.tbTitleBackColor = Color.White
            Me.tbTitleFont = Common.CreateFont("PingFang SC Medium", 9, FontStyle.Regular)
            Me.tbTitleForeColor = Color.Black
            Me.FilletRadius = 6

            ' The close button is identified by its name "btn_close"; it gets no Tag, so
            ' OnButtonClick would never treat it as a result button.
            Dim eButton As Welmero.Components.tbButton = New Welmero.Components.tbButton
            With eButton
                .Name = "btn_close"
                .tbBackgroundImage = My.Resources.btn_close
                .tbBackgroundImageState = Welmero.Components.ImageState.ThreeState
                .tbAutoSize = True
                .tbSplit = "Close"
            End With
            Me.Controls.Add(eButton)

            'Init tbMessageBox font 
            fntText = Common.CreateFont("PingFang SC Regular", 9, FontStyle.Regular)
        End Sub

        ''' <summary>
        ''' Creates one button per entry in the chosen button set, always in the order of the
        ''' standard dialog, with the first button blue and the last white.
        ''' </summary>
        Private Sub InitButtons(ByVal arrButtonText() As String)
            '添加按钮
            Select Case btns
                ' Any MessageBoxButtons value not listed here creates no buttons, leaving arr
                ' empty.
                Case MessageBoxButtons.OK
                    Me.AddButton(Language.GetString("button_ok"), Color.White, My.Resources.btn_4_blue, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.OK)

                Case MessageBoxButtons.OKCancel
                    Me.AddButton(Language.GetString("button_ok"), Color.White, My.Resources.btn_4_blue, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.OK)
                    Me.AddButton(Language.GetString("button_cancel"), Color.Black, My.Resources.btn_4_white, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.Cancel)

                Case MessageBoxButtons.AbortRetryIgnore
                    Me.AddButton(Language.GetString("button_abort"), Color.White, My.Resources.btn_4_blue, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.Abort)
                    Me.AddButton(Language.GetString("button_retry"), Color.White, My.Resources.btn_4_blue, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.Retry)
                    Me.AddButton(Language.GetString("button_ignore"), Color.Black, My.Resources.btn_4_white, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.Ignore)

                Case MessageBoxButtons.YesNoCancel
                    Me.AddButton(Language.GetString("button_yes"), Color.White, My.Resources.btn_4_blue, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.Yes)
                    Me.AddButton(Language.GetString("button_no"), Color.White, My.Resources.btn_4_blue, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.No)
                    Me.AddButton(Language.GetString("button_cancel"), Color.Black, My.Resources.btn_4_white, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.Cancel)

                Case MessageBoxButtons.YesNo
                    Me.AddButton(Language.GetString("button_yes"), Color.White, My.Resources.btn_4_blue, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.Yes)
                    Me.AddButton(Language.GetString("button_no"), Color.Black, My.Resources.btn_4_white, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.No)

                Case MessageBoxButtons.RetryCancel
                    Me.AddButton(Language.GetString("button_retry"), Color.White, My.Resources.btn_4_blue, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.Retry)
                    Me.AddButton(Language.GetString("button_cancel"), Color.Black, My.Resources.btn_4_white, Welmero.Components.ImageState.FourState, Windows.Forms.DialogResult.Cancel)
            End Select

            ' Custom labels replace the default ones by position only; the DialogResult in each
            ' Tag stays the same. For example, YesNoCancel with {"Save", "Discard"} gives Save
            ' (Yes), Discard (No) and the localized cancel text (Cancel). Extra labels are
            ' ignored.
            If arrButtonText IsNot Nothing AndAlso arrButtonText.Length > 0 Then
                For i As Integer = 0 To arr.Count - 1
                    If i >= arrButtonText.Length Then Exit For
                    arr(i).tbText = arrButtonText(i)
                    ' Only relabelled buttons auto-size, so they can grow wider than nSizeButton
                    ' to fit the new text.
                    arr(i).tbAutoSizeEx = True
                Next
            End If
        End Sub

        ''' <summary>
        ''' With empty or Nothing text no checkbox is created, so CheckBoxChecked later returns
        ''' False.
        ''' </summary>
        Private Sub InitCheckBox(ByVal strText As String, ByVal bln As Boolean)
            If String.IsNullOrEmpty(strText) Then Return
            cb = New Welmero.Components.tbCheckBox
            With cb
                .Font = Common.CreateFont("PingFang SC Regular", 9, FontStyle.Regular)
                .tbAutoSizeEx = True
                .Text = strText
                .Checked = bln
                .BackColor = Color.Transparent
                ' The handler only shows a tooltip when blnShowToolTips is set; the checked state
                ' itself is read after the dialog closes.
                AddHandler .CheckedChanged, AddressOf checkbox1_CheckedChanged
            End With
            Me.Controls.Add(cb)
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Safe to read after the dialog has closed, as long as the form has not been disposed;
        ''' ShowMessageBox relies on this to copy the state into blnChecked.
        ''' </summary>
        Friend ReadOnly Property CheckBoxChecked As Boolean
            Get
                Return (cb IsNot Nothing AndAlso cb.Checked)
            End Get
        End Property

        ''' <summary>
        ''' Maps the icon enum to a resource image. Because Asterisk, Hand/Stop and Exclamation
        ''' share values with Information, Error and Warning, those aliases map to the same images.
        ''' Any other value returns Nothing.
        ''' </summary>
        Private Function GetMessageBoxImage() As Image
            Dim retImage As Image = Nothing
            Dim msgBoxIcon As MessageBoxIcon = icn

            If msgBoxIcon = MessageBoxIcon.None Then
                retImage = Nothing
            ElseIf msgBoxIcon = MessageBoxIcon.Information Then
                retImage = My.Resources.icon_ok
            ElseIf msgBoxIcon = MessageBoxIcon.Error Then
                retImage = My.Resources.icon_error
            ElseIf msgBoxIcon = MessageBoxIcon.Warning Then
                retImage = My.Resources.icon_warning
            ElseIf msgBoxIcon = MessageBoxIcon.Question Then
                retImage = My.Resources.icon_question
            End If

            Return retImage
        End Function

        ''' <summary>
        ''' Each result button stores its DialogResult in Tag (set by AddButton), and this handler
        ''' copies that value to the form before closing it. A button with no Tag is ignored.
        ''' </summary>
        Private Sub OnButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim btn As Welmero.Components.tbButton = DirectCast(sender, Welmero.Components.tbButton)

            If (btn IsNot Nothing AndAlso btn.Tag IsNot Nothing) Then
                Me.DialogResult = CType(btn.Tag, DialogResult)
                Me.Close()
            End If
        End Sub

        ''' <summary>
        ''' Builds a button with the given label, text colour and state image, stores the dialog
        ''' result in Tag, and appends it to arr and to the form's controls. The button's place in
        ''' arr decides both its position and its default-button index.
        ''' </summary>
        Private Function AddButton(ByVal strText As String, ByVal clr As Color, ByVal img As Image, ByVal index As Welmero.Components.ImageState, ByVal dlg As Windows.Forms.DialogResult) As Welmero.Components.tbButton
            Dim btn As New Welmero.Components.tbButton
            With btn
                .tbText = strText
                .tbTextColor = clr
                .Font = Common.CreateFont("PingFang SC Regular", 9, FontStyle.Regular)
                .tbBackgroundImage = img
                .tbBackgroundImageState = index
                .Tag = dlg
                .tbSplit = "GO*111"
                .Size = nSizeButton
                AddHandler .Click, AddressOf OnButtonClick
            End With

            arr.Add(btn)
            Me.Controls.Add(btn)
            Return btn
        End Function

        ''' <summary>
        ''' Lays buttons out right-aligned, 10 px above the bottom edge and 15 px in from the right,
        ''' with a 5 px gap. For a 400x200 form with two 80x30 buttons, the last one lands at (305,
        ''' 160), nLeft becomes 300, and the first one lands at (220, 160).
        ''' </summary>
        Private Sub ButtonLocation()
            Dim nTop As Integer = Me.Height - 10
            Dim nLeft As Integer = Me.Width - 15
            Dim nPadding As Integer = 5
            ' Walks backwards so the last button in arr sits rightmost and the list keeps
            ' left-to-right order on screen.
            For i As Integer = arr.Count - 1 To 0 Step -1
                Dim btn As Welmero.Components.tbButton = arr(i)
                btn.Location = New Point(nLeft - btn.Width, nTop - btn.Height)
                nLeft = nLeft - btn.Width - nPadding
            Next

            If cb Is Nothing Then Return
            ' Left-aligns the checkbox and centres it on the button row using nSizeButton's
            ' height. With a 30 px button height, a 20 px checkbox and nTop 190, that gives y =
            ' 190 - 30 + 5 = 165.
            cb.Location = New Point(Me.Padding.Left - 10, nTop - nSizeButton.Height + (nSizeButton.Height - cb.Height) \ 2)
        End Sub

#End Region

#Region "DefaultMethod"

        ''' <summary>
        ''' Recalculates layout sizes whenever the form font changes.
        ''' </summary>
        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            InitSize()
        End Sub

        ''' <summary>
        ''' Repositions buttons and the checkbox on every resize so they stay anchored to the
        ''' bottom-right corner.
        ''' </summary>
        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ButtonLocation()
        End Sub

        ''' <summary>
        ''' Focuses the default button once the form is visible; focusing earlier would not take
        ''' effect on a form that has not been shown yet.
        ''' </summary>
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)

            Dim selectedIndex As Integer = 0
            Dim defaultButton As MessageBoxDefaultButton = Me.df

            Select Case defaultButton
                Case MessageBoxDefaultButton.Button1
                    selectedIndex = 0
                    Exit Select

                Case MessageBoxDefaultButton.Button2
                    selectedIndex = 1
                    Exit Select

                Case MessageBoxDefaultButton.Button3
                    selectedIndex = 2
                    Exit Select
            End Select

            ' A default index beyond the button count, for example Button3 on a YesNo box, leaves
            ' focus where the form put it.
            If Me.arr.Count > 0 AndAlso selectedIndex < Me.arr.Count Then
                Me.arr(selectedIndex).Focus()
            End If
        End Sub

        ''' <summary>
        ''' Draws the message text left-aligned and vertically centred in rctText, and scales the
        ''' icon image to fill rctIcon.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
            Dim drawingg As Graphics
            MyBase.OnPaint(pe)
            drawingg = pe.Graphics
            If (Not String.IsNullOrEmpty(Me.strText)) Then
                Welmero.Components.GuiHelper.DrawString(drawingg, Me.strText, Me.fntText, Me.rctText, Color.Black, ContentAlignment.MiddleLeft)
            End If
            If (Me.imgIcon IsNot Nothing AndAlso Me.icn <> MessageBoxIcon.None) Then
                drawingg.DrawImage(Me.imgIcon, Me.rctIcon, New Rectangle(0, 0, Me.imgIcon.Width, Me.imgIcon.Height), GraphicsUnit.Pixel)
            End If
        End Sub

        ''' <summary>
        ''' A Cancel result, such as one produced by closing the window without a result button, is
        ''' remapped to the closest answer for button sets that have no Cancel button: Ignore for
        ''' AbortRetryIgnore and No for YesNo.
        ''' </summary>
        Protected Overrides Sub OnClosed(ByVal e As EventArgs)
            MyBase.OnClosed(e)
            If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
                If (Me.btns = MessageBoxButtons.AbortRetryIgnore) Then
                    Me.DialogResult = Windows.Forms.DialogResult.Ignore
                ElseIf (Me.btns = MessageBoxButtons.YesNo) Then
                    Me.DialogResult = Windows.Forms.DialogResult.No
                End If
            End If
        End Sub

#End Region

#Region "ShowMessageBox"

        ''' <summary>
        ''' Shows a warning balloon about the checked option while the box is checked, and hides it
        ''' when unchecked. The tooltip is built once and reused on later toggles.
        ''' </summary>
        Private Sub checkbox1_CheckedChanged(sender As Object, e As EventArgs)
            If Not blnShowToolTips Then Return

            If tooltips Is Nothing Then
                tooltips = New ToolTip()
                With tooltips
                    .IsBalloon = True
                    .ToolTipIcon = ToolTipIcon.Warning
                    .ToolTipTitle = Language.GetString("msgbox_tooltip_checkbox_withwarning")
                End With
            End If

            If DirectCast(sender, CheckBox).Checked Then
                ' The balloon appears 70 px above the checkbox and disappears after 3000 ms.
                tooltips.Show(Language.GetString("msgbox_tooltip_checkbox_withtext"), DirectCast(sender, IWin32Window), New Point(0, -70), 3000)
            Else
                tooltips.Hide(DirectCast(sender, IWin32Window))
            End If
        End Sub

        ''' <summary>
        ''' These overloads mirror the standard MessageBox.Show signatures and fill every omitted
        ''' argument with a default: no owner, empty caption, OK, no icon, Button1, no checkbox and
        ''' no custom labels.
        ''' </summary>
        Public Shared Function Show(ByVal text As String) As DialogResult
            Return ShowMessage(Nothing, text, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, String.Empty, False, Nothing, False)
        End Function

        Public Shared Function Show(ByVal owner As Object, ByVal text As String) As DialogResult
            Return ShowMessage(owner, text, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, String.Empty, False, Nothing, False)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult
            Return ShowMessage(Nothing, text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, String.Empty, False, Nothing, False)
        End Function

        Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String) As DialogResult
            Return ShowMessage(owner, text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, String.Empty, False, Nothing, False)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
            Return ShowMessage(Nothing, text, caption, buttons, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, String.Empty, False, Nothing, False)
        End Function

        Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
            Return ShowMessage(owner, text, caption, buttons, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, String.Empty, False, Nothing, False)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return ShowMessage(Nothing, text, caption, buttons, icon, MessageBoxDefaultButton.Button1, String.Empty, False, Nothing, False)
        End Function

        Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return ShowMessage(owner, text, caption, buttons, icon, MessageBoxDefaultButton.Button1, String.Empty, False, Nothing, False)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
            Return ShowMessage(Nothing, text, caption, buttons, icon, defaultButton, String.Empty, False, Nothing, False)
        End Function

        Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
            Return ShowMessage(owner, text, caption, buttons, icon, defaultButton, String.Empty, False, Nothing, False)
        End Function

        ''' <summary>
        ''' Overloads taking blnChecked ByRef pass it straight through, so the caller's variable is
        ''' both the checkbox's initial state and, after the dialog closes, its final state.
        ''' </summary>
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean) As DialogResult
            Return ShowMessage(Nothing, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing, False)
        End Function

        Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean) As DialogResult
            Return ShowMessage(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing, False)
        End Function

        ''' <summary>
        ''' The only public overload that forwards blnDelFile; every other overload passes False.
        ''' </summary>
        Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal blnDelFile As Boolean) As DialogResult
            Return ShowMessage(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing, blnDelFile)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText As String()) As DialogResult
            Return ShowMessage(Nothing, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, False)
        End Function

        Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText As String()) As DialogResult
            Return ShowMessage(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, False)
        End Function

        ''' <summary>
        ''' Builds the form, resolves an owner, restyles the buttons for the chosen default, shows
        ''' the dialog and then disposes the form and tooltip.
        ''' </summary>
        Private Shared Function ShowMessage(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons,
                                            ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText As String(), Optional blnDelFile As Boolean = False) As DialogResult
            Dim ui As tbMessageBox = New tbMessageBox(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, blnDelFile)

            ' With no owner given, falls back to the first visible open form named "MainForm"; if
            ' none is found, the box stays ownerless and is centred on the screen.
            If owner Is Nothing Then
                For Each frm As Form In Application.OpenForms
                    If frm.Name = "MainForm" AndAlso frm.Visible Then
                        owner = frm
                        Exit For
                    End If
                Next
            End If

            ' An owner is only used when it is a Form on the current thread that is not minimized;
            ' centring on a minimized parent would place the box off-screen.
            If owner IsNot Nothing AndAlso TypeOf owner Is Form AndAlso Not DirectCast(owner, Form).InvokeRequired AndAlso DirectCast(owner, Form).WindowState <> FormWindowState.Minimized Then
                ' Tag carries the owner to ShowMessageBox, which passes it to ShowDialog.
                ui.Tag = owner
                ui.StartPosition = FormStartPosition.CenterParent
            Else
                ui.StartPosition = FormStartPosition.CenterScreen
            End If

            ' Resets every button to the white style first, so that only the default button ends
            ' up blue, whatever colours InitButtons assigned.
            For Each b As Welmero.Components.tbButton In ui.arr
                b.tbBackgroundImage = My.Resources.btn_4_white
                b.tbTextColor = Color.Black
            Next

            ' If the default index has no matching button, for example Button2 on an OK box, every
            ' button stays white.
            If defaultButton = MessageBoxDefaultButton.Button1 AndAlso ui.arr.Count > 0 Then
                ui.arr(0).tbBackgroundImage = My.Resources.btn_4_blue
                ui.arr(0).tbTextColor = Color.White
            ElseIf defaultButton = MessageBoxDefaultButton.Button2 AndAlso ui.arr.Count > 1 Then
                ui.arr(1).tbBackgroundImage = My.Resources.btn_4_blue
                ui.arr(1).tbTextColor = Color.White
            ElseIf defaultButton = MessageBoxDefaultButton.Button3 AndAlso ui.arr.Count > 2 Then
                ui.arr(2).tbBackgroundImage = My.Resources.btn_4_blue
                ui.arr(2).tbTextColor = Color.White
            End If

            ' Disposal comes after this call because ShowMessageBox still reads the checkbox state
            ' from the closed form.
            Dim ret As DialogResult = ShowMessageBox(ui, blnChecked)
            If ui.tooltips IsNot Nothing Then ui.tooltips.Dispose()
            ui.Dispose()
            Return ret
        End Function

        ''' <summary>
        ''' Signature matches ShowMessageBox so that it can be marshalled through Control.Invoke.
        ''' </summary>
        Private Delegate Function ShowMessageBoxDelegate(ByVal owner As tbMessageBox, ByRef blnChecked As Boolean) As DialogResult

        ''' <summary>
        ''' Shows the form modally on its own thread. When called from another thread, it re-invokes
        ''' itself on the form's thread.
        ''' </summary>
        Private Shared Function ShowMessageBox(ByVal owner As tbMessageBox, ByRef blnChecked As Boolean) As DialogResult
            Dim dr As DialogResult

            If owner.InvokeRequired Then
                Dim d As New ShowMessageBoxDelegate(AddressOf ShowMessageBox)
                owner.Invoke(d, New Object() {owner, blnChecked})
            Else
                dr = Windows.Forms.DialogResult.None
                ' Only a Form stored in Tag becomes the dialog owner; any other Tag value falls
                ' back to the parameterless ShowDialog.
                If owner.Tag Is Nothing OrElse Not TypeOf owner.Tag Is Form Then
                    dr = owner.ShowDialog()
                Else
                    dr = owner.ShowDialog(DirectCast(owner.Tag, IWin32Window))
                End If
                ' Copies the checkbox state back through the ByRef argument once the modal loop
                ' has ended.
                blnChecked = owner.CheckBoxChecked
            End If
            Return dr
        End Function

#End Region

    End Class
End Namespace
