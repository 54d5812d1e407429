Imports System.Runtime.CompilerServices
Imports Welmero.Components

Namespace quameVik
Partial Class frmSetting
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Every helper below takes Object and uses DirectCast. If the first argument is the wrong
    ''' type, the call throws InvalidCastException. If it is Nothing, the member access throws
    ''' NullReferenceException. NoInlining keeps each helper as its own stack frame.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTbSelMark(c As Object, e As Boolean)
        DirectCast(c, tbTextBox).tbSelMark = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTbTextBind(c As Object, e As Object)
        ' DirectCast does no conversion, so the value must already be a String or Nothing. A boxed
        ' Char or Integer throws instead of being turned into text. The same rule applies to every
        ' String and Image cast in these helpers.
        DirectCast(c, tbTextBox).tbTextBind = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtiTunesFolder(c As Object) As Object
        ' The getters return the field as it currently stands. Before the field has been assigned,
        ' the result is Nothing, and any setter called with it throws NullReferenceException.
        Return DirectCast(c, frmSetting).txtiTunesFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBorderColor(c As Object, e As System.Drawing.Color)
        DirectCast(c, tbTextBox).BorderColor = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBorderColorFocus(c As Object, e As System.Drawing.Color)
        DirectCast(c, tbTextBox).BorderColorFocus = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseTag(c As Object, e As Object)
        ' Tag takes any object, so this helper casts only the control and passes the value through
        ' untouched.
        DirectCast(c, tbTextBox).Tag = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxReadOnly(c As Object, e As tbTextBox.ReadOnlyType)
        ' The read-only setting for a text box is the tbTextBox.ReadOnlyType enumeration, not the
        ' Boolean used by the radio button and check box setters.
        DirectCast(c, tbTextBox).tbReadOnly = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextAlign(c As Object, e As System.Windows.Forms.HorizontalAlignment)
        DirectCast(c, tbTextBox).TextAlign = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextFormat(c As Object, e As tbTextFormat)
        DirectCast(c, tbTextBox).TextFormat = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioAppearance(c As Object, e As System.Windows.Forms.Appearance)
        DirectCast(c, System.Windows.Forms.RadioButton).Appearance = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRdbExist(c As Object) As Object
        Return DirectCast(c, frmSetting).rdbExist
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTransparentColor() As System.Drawing.Color
        ' In WinForms, assigning Color.Transparent to a BackColor throws ArgumentException unless
        ' that control supports a transparent back color.
        Return System.Drawing.Color.Transparent
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioAutoSize(c As Object, e As Boolean)
        DirectCast(c, tbRadioButton).tbAutoSize = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnCheckedImage() As Object
        Return My.Resources.btn_checked
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconCheckedMouseHover(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbIconCheckedMouseHover = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconReadOnly(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbIconReadOnly = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioImageCheckedMouseDown(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbImageCheckedMouseDown = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioImageCheckedMouseHover(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbImageCheckedMouseHover = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioImageUnCheckedMouseHover(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbImageUnCheckedMouseHover = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioShowNew(c As Object, e As Boolean)
        DirectCast(c, tbRadioButton).tbShowNew = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetUseVisualStyleBackColor(c As Object, e As Boolean)
        DirectCast(c, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRdbMini(c As Object) As Object
        Return DirectCast(c, frmSetting).rdbMini
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioTabStop(c As Object, e As Boolean)
        DirectCast(c, System.Windows.Forms.RadioButton).TabStop = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioAdriftIconWhenHover(c As Object, e As Boolean)
        DirectCast(c, tbRadioButton).tbAdriftIconWhenHover = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioAutoSizeEx(c As Object, e As Boolean)
        DirectCast(c, tbRadioButton).tbAutoSizeEx = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioBadgeNumber(c As Object, e As Integer)
        DirectCast(c, tbRadioButton).tbBadgeNumber = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioBadgeNumberOffset(c As Object, e As System.Drawing.Point)
        DirectCast(c, tbRadioButton).tbBadgeNumberOffset = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconCheckedMouseDown(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbIconCheckedMouseDown = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconImage(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbIconImage = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconImageState(c As Object, e As ImageState)
        DirectCast(c, tbRadioButton).tbIconImageState = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconUnCheckedMouseDown(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbIconUnCheckedMouseDown = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnUncheckedImage() As Object
        Return My.Resources.btn_unchecked
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioImageBackground(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbImageBackground = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioReadOnly(c As Object, e As Boolean)
        DirectCast(c, tbRadioButton).tbReadOnly = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioShadowColor(c As Object, e As System.Drawing.Color)
        DirectCast(c, tbRadioButton).tbShadowColor = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioShadowOffset(c As Object, e As System.Drawing.Point)
        DirectCast(c, tbRadioButton).tbShadowOffset = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioSplit(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbSplit = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioToolTip(c As Object, e As Object)
        DirectCast(c, tbRadioButton).tbToolTip = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonBaseText(c As Object, e As Object)
        ' This sets the standard ButtonBase.Text. tbButton.tbText is a separate property with its
        ' own setter, SetButtonTbText.
        DirectCast(c, System.Windows.Forms.ButtonBase).Text = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChkLinkIPAPackage(c As Object) As Object
        Return DirectCast(c, frmSetting).chkLinkIPAPackage
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckAdriftIconWhenHover(c As Object, e As Boolean)
        DirectCast(c, tbCheckBox).tbAdriftIconWhenHover = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckAutoSize(c As Object, e As Boolean)
        DirectCast(c, tbCheckBox).tbAutoSize = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetResourceObject(c As Object, e As Object) As Object
        ' GetObject returns Nothing when no resource has the given name. The image setters then
        ' store Nothing, because DirectCast(Nothing, Image) succeeds. If no resource set can be
        ' found at all, GetObject throws MissingManifestResourceException instead.
        Return DirectCast(c, System.Resources.ResourceManager).GetObject(DirectCast(e, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconCheckedMouseDown(c As Object, e As Object)
        DirectCast(c, tbCheckBox).tbIconCheckedMouseDown = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconHoldPlace(c As Object, e As Boolean)
        DirectCast(c, tbCheckBox).tbIconHoldPlace = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconImageAlign(c As Object, e As System.Drawing.ContentAlignment)
        DirectCast(c, tbCheckBox).tbIconImageAlign = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconUnCheckedMouseDown(c As Object, e As Object)
        DirectCast(c, tbCheckBox).tbIconUnCheckedMouseDown = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageUnCheckedMouseDown(c As Object, e As Object)
        DirectCast(c, tbCheckBox).tbImageUnCheckedMouseDown = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckReadOnly(c As Object, e As Boolean)
        DirectCast(c, tbCheckBox).tbReadOnly = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckShadow(c As Object, e As Boolean)
        DirectCast(c, tbCheckBox).tbShadow = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckShadowColor(c As Object, e As System.Drawing.Color)
        DirectCast(c, tbCheckBox).tbShadowColor = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckToolTip(c As Object, e As Object)
        DirectCast(c, tbCheckBox).tbToolTip = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChkRemember(c As Object) As Object
        Return DirectCast(c, frmSetting).chkRemember
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckAutoSizeEx(c As Object, e As Boolean)
        DirectCast(c, tbCheckBox).tbAutoSizeEx = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconChecked(c As Object, e As Object)
        DirectCast(c, tbCheckBox).tbIconChecked = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconUnCheckedState(c As Object, e As ImageState)
        DirectCast(c, tbCheckBox).tbIconUnCheckedState = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageBackgroundState(c As Object, e As ImageState)
        DirectCast(c, tbCheckBox).tbImageBackgroundState = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageCheckedMouseDown(c As Object, e As Object)
        DirectCast(c, tbCheckBox).tbImageCheckedMouseDown = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageCheckedMouseHover(c As Object, e As Object)
        DirectCast(c, tbCheckBox).tbImageCheckedMouseHover = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageUnCheckedMouseLeave(c As Object, e As Object)
        DirectCast(c, tbCheckBox).tbImageUnCheckedMouseLeave = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckShadowOffset(c As Object, e As System.Drawing.Point)
        DirectCast(c, tbCheckBox).tbShadowOffset = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtMusicFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).txtMusicFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseForeColor(c As Object, e As System.Drawing.Color)
        DirectCast(c, tbTextBox).ForeColor = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnMusicFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).btnMusicFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonSelectable(c As Object, e As Boolean)
        DirectCast(c, tbButton).Selectable = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtn4WhiteImage() As Object
        Return My.Resources.btn_4_white
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTbText(c As Object, e As Object)
        DirectCast(c, tbButton).tbText = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelAutoSize(c As Object, e As Boolean)
        DirectCast(c, System.Windows.Forms.Label).AutoSize = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblMusicFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).lblMusicFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtRingtoneFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).txtRingtoneFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseBorderStyle(c As Object, e As tbBorderStyle)
        DirectCast(c, tbTextBox).BorderStyle = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseScrollBars(c As Object, e As System.Windows.Forms.ScrollBars)
        DirectCast(c, tbTextBox).ScrollBars = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseTextTip(c As Object, e As Object)
        DirectCast(c, tbTextBox).TextTip = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnRingtoneFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).btnRingtoneFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonImageMouseHover(c As Object, e As Object)
        DirectCast(c, tbButton).tbImageMouseHover = DirectCast(e, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonToolTipTextAlign(c As Object, e As System.Drawing.ContentAlignment)
        DirectCast(c, tbButton).tbToolTipTextAlign = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblRingtoneFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).lblRingtoneFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtWallpaperFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).txtWallpaperFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxAutoTab(c As Object, e As tbTextBox.AutoTabType)
        DirectCast(c, tbTextBox).tbAutoTab = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnWallpaperFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).btnWallpaperFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonToolTip(c As Object, e As Object)
        DirectCast(c, tbButton).tbToolTip = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblWallpaperFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).lblWallpaperFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblApp(c As Object) As Object
        Return DirectCast(c, frmSetting).lblApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtOtherFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).txtOtherFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnOtherFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).btnOtherFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblOtherFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).lblOtherFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnSplitCommon(c As Object) As Object
        Return DirectCast(c, frmSetting).btnSplitCommon
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblCommon(c As Object) As Object
        Return DirectCast(c, frmSetting).lblCommon
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblLanguage(c As Object) As Object
        Return DirectCast(c, frmSetting).lblLanguage
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCbxLanguage(c As Object) As Object
        Return DirectCast(c, frmSetting).cbxLanguage
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblFolder(c As Object) As Object
        Return DirectCast(c, frmSetting).lblFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTbButton1(c As Object) As Object
        Return DirectCast(c, frmSetting).TbButton1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControls(c As Object) As Object
        ' The collection comes back as Object. Callers must hand it to AddControl, or cast it to
        ' ControlCollection, before using it.
        Return DirectCast(c, System.Windows.Forms.Control).Controls
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddControl(c As Object, e As Object)
        ' Add appends to the end of the collection, which affects z-order and docking. A control
        ' that already has another parent is moved here and leaves its old container.
        DirectCast(c, System.Windows.Forms.Control.ControlCollection).Add(DirectCast(e, System.Windows.Forms.Control))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetStartPosition(c As Object, e As System.Windows.Forms.FormStartPosition)
        ' StartPosition is read only when the form is first shown. Setting it afterwards does not
        ' reposition an open window.
        DirectCast(c, System.Windows.Forms.Form).StartPosition = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetShowTitleOnForm(c As Object, e As Boolean)
        DirectCast(c, tbBaseGuiForm).tbShowTitleOnForm = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ResumeControlLayout(c As Object, e As Boolean)
        ' With False, layout requests made while layout was suspended stay pending. They are
        ' applied only when PerformControlLayout runs next, so the two calls are meant to run in
        ' that order.
        DirectCast(c, System.Windows.Forms.Control).ResumeLayout(e)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub PerformControlLayout(c As Object)
        ' This forces the layout pass that ResumeControlLayout(c, False) skipped. Without it, the
        ' controls added while layout was suspended can keep stale positions until the next
        ' resize.
        DirectCast(c, System.Windows.Forms.Control).PerformLayout()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveClickHandler(c As Object, e As Object)
        ' Removing a delegate that is not attached does nothing. The delegate must match the
        ' attached one by target and method, or nothing is removed.
        RemoveHandler DirectCast(c, System.Windows.Forms.Control).Click, DirectCast(e, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddClickHandler(c As Object, e As Object)
        ' Adding the same delegate twice makes it run twice per click. Calling RemoveClickHandler
        ' with the same delegate first keeps it at a single subscription.
        AddHandler DirectCast(c, System.Windows.Forms.Control).Click, DirectCast(e, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAppIcon() As Object
        Return My.Resources.quameVik
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallSetupLanguageControl(c As Object)
        DirectCast(c, frmSetting).SetupLanguageControl()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseText(c As Object, e As Object)
        DirectCast(c, tbTextBox).Text = DirectCast(e, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDownloadMusicFolder() As Object
        ' The folder arrives as Object and reaches TrimEndChars, which DirectCasts it to String.
        ' Any other type throws at that point.
        Return IniSetting.GetDownloadMusicFolder()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function TrimEndChars(c As Object, e As Object) As Object
        ' TrimEnd removes every trailing occurrence of any listed character, not just one. With a
        ' backslash in the array, "D:\Music\\" becomes "D:\Music" and "C:\" becomes "C:". With an
        ' empty or Nothing array, it trims trailing white space instead.
        Return DirectCast(c, String).TrimEnd(DirectCast(e, Char()))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDownloadRingtoneFolder() As Object
        Return IniSetting.GetDownloadRingtoneFolder()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckBoxChecked(c As Object, e As Boolean)
        ' Checked raises CheckedChanged only when the value actually changes. Setting the current
        ' value again fires no handler.
        DirectCast(c, System.Windows.Forms.CheckBox).Checked = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMinimizedOnClose() As Boolean
        ' This is only a Boolean pass-through of the stored close behavior. Which radio button it
        ' checks is decided by the caller.
        Return IniSetting.GetMinizedOnClose()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioChecked(c As Object, e As Boolean)
        ' Setting Checked to True on an auto-checking RadioButton unchecks the other radio buttons
        ' in the same parent. Setting it to False touches only this button, so it can leave the
        ' group with nothing selected.
        DirectCast(c, System.Windows.Forms.RadioButton).Checked = e
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetProcFormInstance() As Object
        Return ProcForm.Instance()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallSetInterface(c As Object)
        ' c must be a frmSetting (SetInterface is protected: it is reached through this class).
        ' Any other form type throws InvalidCastException before SetInterface is reached.
        DirectCast(c, frmSetting).SetInterface()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLanguageString(c As Object, e As Object) As Object
        ' c must be a LanguageInterface or derive from it, and the key must be a String or
        ' Nothing. The result is returned unchanged as Object, so callers cast it before assigning
        ' it to a Text property.
        Return DirectCast(c, Welmero.CoreFoundation.LanguageInterface).GetString(DirectCast(e, String))
    End Function

End Class
End Namespace
