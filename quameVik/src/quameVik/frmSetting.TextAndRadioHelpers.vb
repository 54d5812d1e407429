' Shared Friend helpers let other code in the assembly configure the settings form through
' Object-typed arguments. Each helper casts its arguments with DirectCast to a concrete control,
' collection or resource type, then sets one property, reads one frmSetting field or forwards one
' call. Field getters such as GetTxtMusicFolder return a control as Object that is then passed to
' the setters, the image getters feed the image setters, and GetControls feeds AddControl. No
' helper keeps state of its own: every change lands on the object passed in. DirectCast never
' converts, so a wrong runtime type throws InvalidCastException, and Nothing for the control
' throws NullReferenceException when the member is accessed.
Imports System.Runtime.CompilerServices
Imports Welmero.Components

Namespace quameVik
Partial Class frmSetting
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Every helper in this class is marked NoInlining, so the JIT always keeps it as its own
    ''' method and never merges it into the caller. Only the control argument needs a cast here, so
    ''' a control that is not a tbTextBox throws InvalidCastException before anything is assigned.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTbSelMark(textBox As Object, value As Boolean)
        DirectCast(textBox, tbTextBox).tbSelMark = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTbTextBind(textBox As Object, text As Object)
        ' DirectCast does not convert, so text must already be a String or Nothing. A boxed number
        ' such as 42 throws InvalidCastException instead of becoming "42". The same holds for
        ' every helper below that casts a text argument to String.
        DirectCast(textBox, tbTextBox).tbTextBind = DirectCast(text, String)
    End Sub

    ''' <summary>
    ''' Returns the txtiTunesFolder field typed as Object so the caller can hand it straight to the
    ''' tbTextBox setters in this class. frm must be a frmSetting.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtiTunesFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).txtiTunesFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBorderColor(textBox As Object, value As System.Drawing.Color)
        ' Color is a value type, so it is passed by copy and needs no cast. Only the text box
        ' argument is checked.
        DirectCast(textBox, tbTextBox).BorderColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBorderColorFocus(textBox As Object, value As System.Drawing.Color)
        DirectCast(textBox, tbTextBox).BorderColorFocus = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseTag(textBox As Object, value As Object)
        ' Tag accepts any object, so value is stored without a cast, unlike the String and Image
        ' setters.
        DirectCast(textBox, tbTextBox).Tag = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxReadOnly(textBox As Object, value As tbTextBox.ReadOnlyType)
        ' The read-only mode is the nested tbTextBox.ReadOnlyType enum, not a Boolean as in
        ' SetRadioReadOnly and SetCheckReadOnly. Callers must pass a member of that nested type.
        DirectCast(textBox, tbTextBox).tbReadOnly = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextAlign(textBox As Object, value As System.Windows.Forms.HorizontalAlignment)
        DirectCast(textBox, tbTextBox).TextAlign = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextFormat(textBox As Object, value As tbTextFormat)
        DirectCast(textBox, tbTextBox).TextFormat = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioAppearance(radio As Object, value As System.Windows.Forms.Appearance)
        ' The cast target is the framework RadioButton, so this accepts any WinForms RadioButton.
        ' SetRadioAutoSize and the other tb-prefixed radio setters require a tbRadioButton
        ' instead.
        DirectCast(radio, System.Windows.Forms.RadioButton).Appearance = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRdbExist(frm As Object) As Object
        ' Returns rdbExist as Object. Together with GetRdbMini, it supplies radio buttons that the
        ' radio setters below accept.
        Return DirectCast(frm, frmSetting).rdbExist
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTransparentColor() As System.Drawing.Color
        ' Color.Transparent has an alpha of 0, so anything drawn in it is invisible. It is
        ' returned as Color, not Object, so the color setters take it without a cast.
        Return System.Drawing.Color.Transparent
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioAutoSize(radio As Object, value As Boolean)
        DirectCast(radio, tbRadioButton).tbAutoSize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnCheckedImage() As Object
        ' The btn_checked resource comes back as Object. The image setters cast their argument to
        ' System.Drawing.Image, so this value is accepted there only if the resource is an Image
        ' or a subclass such as Bitmap.
        Return My.Resources.btn_checked
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconCheckedMouseHover(radio As Object, value As Object)
        ' value must be an Image, a type derived from it, or Nothing. Any other object, an Icon
        ' included, throws InvalidCastException at this cast.
        DirectCast(radio, tbRadioButton).tbIconCheckedMouseHover = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconReadOnly(radio As Object, value As Object)
        DirectCast(radio, tbRadioButton).tbIconReadOnly = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioImageCheckedMouseDown(radio As Object, value As Object)
        DirectCast(radio, tbRadioButton).tbImageCheckedMouseDown = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioImageCheckedMouseHover(radio As Object, value As Object)
        DirectCast(radio, tbRadioButton).tbImageCheckedMouseHover = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioImageUnCheckedMouseHover(radio As Object, value As Object)
        DirectCast(radio, tbRadioButton).tbImageUnCheckedMouseHover = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioShowNew(radio As Object, value As Boolean)
        DirectCast(radio, tbRadioButton).tbShowNew = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetUseVisualStyleBackColor(button As Object, value As Boolean)
        ' ButtonBase is the common base of Button, CheckBox and RadioButton, so this single helper
        ' works on all three kinds. SetButtonBaseText uses the same cast.
        DirectCast(button, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRdbMini(frm As Object) As Object
        Return DirectCast(frm, frmSetting).rdbMini
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioTabStop(radio As Object, value As Boolean)
        DirectCast(radio, System.Windows.Forms.RadioButton).TabStop = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioAdriftIconWhenHover(radio As Object, value As Boolean)
        DirectCast(radio, tbRadioButton).tbAdriftIconWhenHover = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioAutoSizeEx(radio As Object, value As Boolean)
        DirectCast(radio, tbRadioButton).tbAutoSizeEx = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioBadgeNumber(radio As Object, value As Integer)
        ' No range check is made, so zero or a negative number reaches tbBadgeNumber unchanged.
        DirectCast(radio, tbRadioButton).tbBadgeNumber = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioBadgeNumberOffset(radio As Object, value As System.Drawing.Point)
        ' Point is a value type: the offset is copied into tbBadgeNumberOffset, and changing the
        ' caller's Point afterwards does not move the badge.
        DirectCast(radio, tbRadioButton).tbBadgeNumberOffset = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconCheckedMouseDown(radio As Object, value As Object)
        DirectCast(radio, tbRadioButton).tbIconCheckedMouseDown = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconImage(radio As Object, value As Object)
        DirectCast(radio, tbRadioButton).tbIconImage = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconImageState(radio As Object, value As ImageState)
        DirectCast(radio, tbRadioButton).tbIconImageState = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioIconUnCheckedMouseDown(radio As Object, value As Object)
        DirectCast(radio, tbRadioButton).tbIconUnCheckedMouseDown = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnUncheckedImage() As Object
        ' Counterpart of GetBtnCheckedImage for the unchecked look. The same Image requirement
        ' applies when its result is passed to an image setter.
        Return My.Resources.btn_unchecked
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioImageBackground(radio As Object, value As Object)
        DirectCast(radio, tbRadioButton).tbImageBackground = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioReadOnly(radio As Object, value As Boolean)
        DirectCast(radio, tbRadioButton).tbReadOnly = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioShadowColor(radio As Object, value As System.Drawing.Color)
        DirectCast(radio, tbRadioButton).tbShadowColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioShadowOffset(radio As Object, value As System.Drawing.Point)
        DirectCast(radio, tbRadioButton).tbShadowOffset = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioSplit(radio As Object, text As Object)
        DirectCast(radio, tbRadioButton).tbSplit = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioToolTip(radio As Object, text As Object)
        DirectCast(radio, tbRadioButton).tbToolTip = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonBaseText(button As Object, text As Object)
        ' This sets the framework Text property. SetButtonTbText sets tbButton.tbText instead,
        ' which is a different property and also requires a tbButton.
        DirectCast(button, System.Windows.Forms.ButtonBase).Text = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChkLinkIPAPackage(frm As Object) As Object
        ' Returns chkLinkIPAPackage as Object for use with the check box setters.
        Return DirectCast(frm, frmSetting).chkLinkIPAPackage
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckAdriftIconWhenHover(checkBox As Object, value As Boolean)
        ' The check box setters cast to tbCheckBox. SetCheckBoxChecked is the exception: it casts
        ' to the framework CheckBox.
        DirectCast(checkBox, tbCheckBox).tbAdriftIconWhenHover = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckAutoSize(checkBox As Object, value As Boolean)
        DirectCast(checkBox, tbCheckBox).tbAutoSize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetResourceObject(resources As Object, name As Object) As Object
        ' ResourceManager.GetObject returns Nothing when no resource has that name. That Nothing
        ' passes unchanged through DirectCast in the image setters. A name of Nothing makes
        ' GetObject throw ArgumentNullException.
        Return DirectCast(resources, System.Resources.ResourceManager).GetObject(DirectCast(name, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconCheckedMouseDown(checkBox As Object, value As Object)
        DirectCast(checkBox, tbCheckBox).tbIconCheckedMouseDown = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconHoldPlace(checkBox As Object, value As Boolean)
        DirectCast(checkBox, tbCheckBox).tbIconHoldPlace = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconImageAlign(checkBox As Object, value As System.Drawing.ContentAlignment)
        ' The alignment uses the System.Drawing.ContentAlignment enum, which offers nine positions
        ' (top, middle and bottom, each left, center or right).
        DirectCast(checkBox, tbCheckBox).tbIconImageAlign = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconUnCheckedMouseDown(checkBox As Object, value As Object)
        DirectCast(checkBox, tbCheckBox).tbIconUnCheckedMouseDown = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageUnCheckedMouseDown(checkBox As Object, value As Object)
        DirectCast(checkBox, tbCheckBox).tbImageUnCheckedMouseDown = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckReadOnly(checkBox As Object, value As Boolean)
        DirectCast(checkBox, tbCheckBox).tbReadOnly = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckShadow(checkBox As Object, value As Boolean)
        DirectCast(checkBox, tbCheckBox).tbShadow = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckShadowColor(checkBox As Object, value As System.Drawing.Color)
        DirectCast(checkBox, tbCheckBox).tbShadowColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckToolTip(checkBox As Object, text As Object)
        DirectCast(checkBox, tbCheckBox).tbToolTip = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChkRemember(frm As Object) As Object
        Return DirectCast(frm, frmSetting).chkRemember
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckAutoSizeEx(checkBox As Object, value As Boolean)
        DirectCast(checkBox, tbCheckBox).tbAutoSizeEx = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconChecked(checkBox As Object, value As Object)
        DirectCast(checkBox, tbCheckBox).tbIconChecked = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckIconUnCheckedState(checkBox As Object, value As ImageState)
        ' Checked and unchecked states are set through separate helpers, so a caller configuring
        ' both must call each one.
        DirectCast(checkBox, tbCheckBox).tbIconUnCheckedState = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageBackgroundState(checkBox As Object, value As ImageState)
        DirectCast(checkBox, tbCheckBox).tbImageBackgroundState = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageCheckedMouseDown(checkBox As Object, value As Object)
        DirectCast(checkBox, tbCheckBox).tbImageCheckedMouseDown = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageCheckedMouseHover(checkBox As Object, value As Object)
        DirectCast(checkBox, tbCheckBox).tbImageCheckedMouseHover = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckImageUnCheckedMouseLeave(checkBox As Object, value As Object)
        DirectCast(checkBox, tbCheckBox).tbImageUnCheckedMouseLeave = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckShadowOffset(checkBox As Object, value As System.Drawing.Point)
        DirectCast(checkBox, tbCheckBox).tbShadowOffset = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtMusicFolder(frm As Object) As Object
        ' The music, ringtone, wallpaper and other folder rows each have three getters in this
        ' class: a txt text box, a btn button and a lbl label. For example, GetTxtMusicFolder,
        ' GetBtnMusicFolder and GetLblMusicFolder cover the music row.
        Return DirectCast(frm, frmSetting).txtMusicFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseForeColor(textBox As Object, value As System.Drawing.Color)
        ' ForeColor is the framework text color on the tbTextBox, separate from BorderColor and
        ' BorderColorFocus above.
        DirectCast(textBox, tbTextBox).ForeColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnMusicFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).btnMusicFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonSelectable(button As Object, value As Boolean)
        ' Selectable is read from tbButton, so button must be a tbButton. Any other ButtonBase
        ' throws InvalidCastException here.
        DirectCast(button, tbButton).Selectable = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtn4WhiteImage() As Object
        Return My.Resources.btn_4_white
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTbText(button As Object, text As Object)
        DirectCast(button, tbButton).tbText = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelAutoSize(lbl As Object, value As Boolean)
        ' With AutoSize True, a Label resizes itself to fit its text. With False, it keeps the
        ' size it was given.
        DirectCast(lbl, System.Windows.Forms.Label).AutoSize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblMusicFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).lblMusicFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtRingtoneFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).txtRingtoneFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseBorderStyle(textBox As Object, value As tbBorderStyle)
        ' BorderStyle takes the library's tbBorderStyle type, not the framework BorderStyle enum,
        ' so a framework value does not compile here.
        DirectCast(textBox, tbTextBox).BorderStyle = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseScrollBars(textBox As Object, value As System.Windows.Forms.ScrollBars)
        ' ScrollBars takes the framework ScrollBars enum: None, Horizontal, Vertical or Both.
        DirectCast(textBox, tbTextBox).ScrollBars = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseTextTip(textBox As Object, text As Object)
        DirectCast(textBox, tbTextBox).TextTip = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnRingtoneFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).btnRingtoneFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonImageMouseHover(button As Object, value As Object)
        DirectCast(button, tbButton).tbImageMouseHover = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonToolTipTextAlign(button As Object, value As System.Drawing.ContentAlignment)
        DirectCast(button, tbButton).tbToolTipTextAlign = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblRingtoneFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).lblRingtoneFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtWallpaperFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).txtWallpaperFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxAutoTab(textBox As Object, value As tbTextBox.AutoTabType)
        ' tbAutoTab takes the nested tbTextBox.AutoTabType enum rather than a Boolean.
        DirectCast(textBox, tbTextBox).tbAutoTab = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnWallpaperFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).btnWallpaperFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonToolTip(button As Object, text As Object)
        DirectCast(button, tbButton).tbToolTip = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblWallpaperFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).lblWallpaperFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblApp(frm As Object) As Object
        Return DirectCast(frm, frmSetting).lblApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtOtherFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).txtOtherFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnOtherFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).btnOtherFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblOtherFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).lblOtherFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnSplitCommon(frm As Object) As Object
        ' Returns btnSplitCommon as Object, cast only to frmSetting, so the caller picks the
        ' setter that matches its actual type.
        Return DirectCast(frm, frmSetting).btnSplitCommon
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblCommon(frm As Object) As Object
        Return DirectCast(frm, frmSetting).lblCommon
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblLanguage(frm As Object) As Object
        Return DirectCast(frm, frmSetting).lblLanguage
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCbxLanguage(frm As Object) As Object
        Return DirectCast(frm, frmSetting).cbxLanguage
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblFolder(frm As Object) As Object
        Return DirectCast(frm, frmSetting).lblFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTbButton1(frm As Object) As Object
        ' TbButton1 is used under the field name it has on the form.
        Return DirectCast(frm, frmSetting).TbButton1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControls(ctrl As Object) As Object
        ' Returns the control's ControlCollection as Object. AddControl casts its first argument
        ' back to that collection type, so a GetControls result can be passed to it directly.
        Return DirectCast(ctrl, System.Windows.Forms.Control).Controls
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddControl(controls As Object, ctrl As Object)
        ' ControlCollection.Add makes the owner the child's parent and removes the child from any
        ' previous parent. Adding a control that is already in this collection does not add it a
        ' second time.
        DirectCast(controls, System.Windows.Forms.Control.ControlCollection).Add(DirectCast(ctrl, System.Windows.Forms.Control))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetStartPosition(frm As Object, value As System.Windows.Forms.FormStartPosition)
        ' StartPosition is read when the form is first shown, so this must run before Show or
        ' ShowDialog to take effect.
        DirectCast(frm, System.Windows.Forms.Form).StartPosition = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetShowTitleOnForm(frm As Object, value As Boolean)
        ' The cast is to tbBaseGuiForm, the base that frmSetting inherits, so any form built on
        ' that base is accepted.
        DirectCast(frm, tbBaseGuiForm).tbShowTitleOnForm = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ResumeControlLayout(ctrl As Object, performLayout As Boolean)
        ' ResumeLayout(True) runs at once any layout requested while layout was suspended. With
        ' False, that work stays deferred until PerformControlLayout or a later layout event.
        DirectCast(ctrl, System.Windows.Forms.Control).ResumeLayout(performLayout)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub PerformControlLayout(ctrl As Object)
        ' This forces the layout pass that ResumeControlLayout(ctrl, False) skipped. Without it, the
        ' controls added while layout was suspended can keep stale positions until the next
        ' resize.
        DirectCast(ctrl, System.Windows.Forms.Control).PerformLayout()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveClickHandler(ctrl As Object, handler As Object)
        ' RemoveHandler does nothing when the delegate is not attached. Delegates for the same
        ' method and target compare equal, so calling RemoveClickHandler before AddClickHandler
        ' with such a delegate leaves exactly one subscription, however often the pair runs.
        RemoveHandler DirectCast(ctrl, System.Windows.Forms.Control).Click, DirectCast(handler, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddClickHandler(ctrl As Object, handler As Object)
        ' AddHandler does not check for duplicates: attaching the same handler twice makes each
        ' click call it twice. handler must be an EventHandler, and a delegate of another type
        ' with the same signature throws InvalidCastException.
        AddHandler DirectCast(ctrl, System.Windows.Forms.Control).Click, DirectCast(handler, System.EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAppIcon() As Object
        ' The quameVik resource is returned unchanged as Object, so the caller casts it to
        ' whatever type the receiving property needs.
        Return My.Resources.quameVik
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallSetupLanguageControl(frm As Object)
        ' Forwards to the form's own SetupLanguageControl method. frm must be a frmSetting.
        DirectCast(frm, frmSetting).SetupLanguageControl()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBaseText(textBox As Object, text As Object)
        ' This sets the framework Text property. SetTbTextBind sets tbTextBind, a different
        ' property, so each must be called separately where both are wanted.
        DirectCast(textBox, tbTextBox).Text = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDownloadMusicFolder() As Object
        ' The folder comes back as Object. For SetTextBaseText to accept it, the result must be a
        ' String or Nothing.
        Return IniSetting.GetDownloadMusicFolder()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function TrimEndChars(text As Object, trimChars As Object) As Object
        ' TrimEnd removes every trailing character found in trimChars. With {"\"c}, "C:\Music\\"
        ' becomes "C:\Music" and "C:\Music" is unchanged. An empty array or Nothing trims trailing
        ' white space instead. text of Nothing throws NullReferenceException.
        Return DirectCast(text, String).TrimEnd(DirectCast(trimChars, Char()))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDownloadRingtoneFolder() As Object
        Return IniSetting.GetDownloadRingtoneFolder()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCheckBoxChecked(checkBox As Object, value As Boolean)
        ' Checked raises CheckedChanged only when the value actually changes, so assigning the
        ' current value again runs no handlers.
        DirectCast(checkBox, System.Windows.Forms.CheckBox).Checked = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMinimizedOnClose() As Boolean
        ' GetMinizedOnClose is called by that name. Its result is typed Boolean, so it can go
        ' straight to SetCheckBoxChecked or SetRadioChecked without a cast.
        Return IniSetting.GetMinizedOnClose()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioChecked(radio As Object, value As Boolean)
        ' On a RadioButton with AutoCheck on, setting Checked to True clears the other radio
        ' buttons in the same container. Setting it to False checks none of them, so a group can
        ' end up with no selection.
        DirectCast(radio, System.Windows.Forms.RadioButton).Checked = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetProcFormInstance() As Object
        ' The result of ProcForm.Instance() is passed through as Object without a cast.
        Return ProcForm.Instance()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallSetInterface(frm As Object)
        ' frm must be a frmSetting (SetInterface is protected: it is reached through this class).
        ' Any other form type throws InvalidCastException before SetInterface is reached.
        DirectCast(frm, frmSetting).SetInterface()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLanguageString(lang As Object, key As Object) As Object
        ' lang must be a LanguageInterface or derive from it, and the key must be a String or
        ' Nothing. The result is returned unchanged as Object, so callers cast it before assigning
        ' it to a Text property.
        Return DirectCast(lang, Welmero.CoreFoundation.LanguageInterface).GetString(DirectCast(key, String))
    End Function

End Class
End Namespace
