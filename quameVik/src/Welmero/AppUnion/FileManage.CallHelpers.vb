' Provides shared helpers that read FileManage's control fields and resource images, and set
' single properties on controls. Every member takes its target, and any reference-typed value, as
' Object and casts it back with DirectCast. A caller first gets a control with a GetXxx(form)
' accessor and an image with a resource getter, then passes both to a SetXxx helper, which casts
' them and assigns one property. There is no shared state, and the helpers need no call order. A
' field that has not been assigned yet comes back as Nothing, and any setter it is then passed to
' throws NullReferenceException.
Imports System.Runtime.CompilerServices

Namespace Welmero.AppUnion
Partial Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' NoInlining tells the JIT to keep each helper as its own call instead of merging its body
    ''' into the caller. Every member here carries the attribute, so a new helper that follows this
    ''' pattern should carry it too.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTextColorDisable(ByVal target As Object, ByVal value As System.Drawing.Color)
        DirectCast(target, Welmero.Components.tbButton).tbTextColorDisable = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWhiteColor() As System.Drawing.Color
        Return System.Drawing.Color.White
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonToolTip(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Welmero.Components.tbButton).tbToolTip = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPictureBoxImage(ByVal target As Object, ByVal value As Object)
        DirectCast(target, System.Windows.Forms.PictureBox).Image = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPicReview(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).pic_Review
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblFilePath(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblFilePath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelAutoEllipsis(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Welmero.Components.tbLabel).AutoEllipsis = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelTbAutoSize(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Welmero.Components.tbLabel).tbAutoSize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelHideImage(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Welmero.Components.tbLabel).tbHideImage = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelShadowColor(ByVal target As Object, ByVal value As System.Drawing.Color)
        DirectCast(target, Welmero.Components.tbLabel).tbShadowColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTabStop(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, System.Windows.Forms.Control).TabStop = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSinaTLog2Image() As Object
        Return My.Resources.sinaTLog2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonShowToolTipOnButton(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Welmero.Components.tbButton).tbShowToolTipOnButton = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Welmero.Components.tbButton).tbText = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTextColor(ByVal target As Object, ByVal value As System.Drawing.Color)
        DirectCast(target, Welmero.Components.tbButton).tbTextColor = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTextColorDown(ByVal target As Object, ByVal value As System.Drawing.Color)
        DirectCast(target, Welmero.Components.tbButton).tbTextColorDown = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnUseOtherApp(ByVal target As Object) As Object
        ' Returns the button field as Object. It can then feed any of the tbButton setters in this
        ' class, provided the field's runtime type is tbButton.
        Return DirectCast(target, FileManage).btnUseOtherApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPadding(ByVal target As Object, ByVal value As System.Windows.Forms.Padding)
        DirectCast(target, System.Windows.Forms.Control).Padding = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetButtonStyleWhiteImage() As Object
        Return My.Resources.ButtonStyle_White
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonImageMouseDown(ByVal target As Object, ByVal value As Object)
        ' One of several image slots on tbButton, each with its own setter. Each slot takes the
        ' same Object-to-Image cast, so a non-image value throws InvalidCastException.
        DirectCast(target, Welmero.Components.tbButton).tbImageMouseDown = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonSplit(ByVal target As Object, ByVal value As Object)
        ' The string is passed through unchanged. Any parsing or validation of its content is left
        ' to tbButton itself.
        DirectCast(target, Welmero.Components.tbButton).tbSplit = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblTotalCount(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblTotalCount
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonAutoSize(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Welmero.Components.tbButton).tbAutoSize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetButtonStyle1Image() As Object
        Return My.Resources.ButtonStyle1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonIconPlaceText(ByVal target As Object, ByVal value As Integer)
        ' The Integer is passed through unchanged. Any range check happens inside tbButton, not
        ' here.
        DirectCast(target, Welmero.Components.tbButton).tbIconPlaceText = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonImageDisabled(ByVal target As Object, ByVal value As Object)
        ' Like the other image setters, a Nothing value is assigned as Nothing rather than
        ' rejected.
        DirectCast(target, Welmero.Components.tbButton).tbImageDisabled = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonImageMouseHover(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Welmero.Components.tbButton).tbImageMouseHover = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTextAlign(ByVal target As Object, ByVal value As System.Drawing.ContentAlignment)
        ' ContentAlignment is an enum, so no cast is needed. For example,
        ' ContentAlignment.MiddleLeft places the text vertically centred at the left edge.
        DirectCast(target, Welmero.Components.tbButton).tbTextAlign = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetVisible(ByVal target As Object, ByVal value As Boolean)
        ' A Control-level setter like SetTabStop, usable on any control the accessors return.
        DirectCast(target, System.Windows.Forms.Control).Visible = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlJumpTo(ByVal target As Object) As Object
        ' Returns the panel field as Object. It suits the Control-typed setters, and suits the
        ' tbPanel setters only if the field's runtime type is tbPanel.
        Return DirectCast(target, FileManage).pnlJumpTo
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPanelSplit(ByVal target As Object, ByVal value As Object)
        ' Mirrors SetButtonSplit, but casts the target to tbPanel. A tbButton passed here throws
        ' InvalidCastException.
        DirectCast(target, Welmero.Components.tbPanel).tbSplit = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnGoToPathClose(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).btnGoToPathClose
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonIconMore(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Welmero.Components.tbButton).tbIconMore = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonIconMouseDown(ByVal target As Object, ByVal value As Object)
        ' The icon slot is set separately from the image slot of the same name in
        ' SetButtonImageMouseDown. Both take an Image through the same cast.
        DirectCast(target, Welmero.Components.tbButton).tbIconMouseDown = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMunSearch(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).munSearch
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetContextMenuStrip(ByVal target As Object, ByVal value As Object)
        ' Value must be a ContextMenuStrip or a derived type. Passing Nothing assigns Nothing to
        ' the control's ContextMenuStrip, so the control is left without a menu.
        DirectCast(target, System.Windows.Forms.Control).ContextMenuStrip = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchMaxLength(ByVal target As Object, ByVal value As Integer)
        ' The Integer goes unchanged to tbSearch.MaxLength, and any limit enforcement happens
        ' inside that control.
        DirectCast(target, Welmero.Components.tbSearch).MaxLength = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtGoToPath(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).txtGoToPath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchReadOnly(ByVal target As Object, ByVal value As Boolean)
        ' This setter and the next two cast to tbSearch. They fit the control returned by
        ' GetTbSearchControl when that field holds a tbSearch.
        DirectCast(target, Welmero.Components.tbSearch).ReadOnly = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchShowMore(ByVal target As Object, ByVal value As Boolean)
        DirectCast(target, Welmero.Components.tbSearch).ShowMore = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchTimerInterval(ByVal target As Object, ByVal value As Double)
        ' The value is typed Double to match the property. An Integer argument widens to Double
        ' implicitly, so 300 arrives as 300.0.
        DirectCast(target, Welmero.Components.tbSearch).TimerInterval = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSearchFolder(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiSearchFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSearchFolderTop(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiSearchFolderTop
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSearchApp(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiSearchApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddToolStripItems(ByVal target As Object, ByVal value As Object)
        ' The target is a ToolStripItemCollection, such as the one GetToolStripItems returns, not
        ' the strip itself. Array covariance lets a ToolStripMenuItem() array pass the
        ' ToolStripItem() cast, but a List(Of ToolStripItem) throws InvalidCastException. The
        ' items are appended in array order after any existing items.
        DirectCast(target, System.Windows.Forms.ToolStripItemCollection).AddRange(DirectCast(value, System.Windows.Forms.ToolStripItem()))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetMenuItemChecked(ByVal target As Object, ByVal value As Boolean)
        ' Requires a ToolStripMenuItem. The size, text, name and image setters below accept any
        ' ToolStripItem, including separators and labels.
        DirectCast(target, System.Windows.Forms.ToolStripMenuItem).Checked = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemSize(ByVal target As Object, ByVal value As System.Drawing.Size)
        ' Size is a structure passed by value. For example, New Size(180, 22) makes the item 180
        ' wide and 22 high.
        DirectCast(target, System.Windows.Forms.ToolStripItem).Size = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemText(ByVal target As Object, ByVal value As Object)
        ' Sets the visible caption, while SetToolStripItemName sets the identifier. Both take a
        ' String through the same cast.
        DirectCast(target, System.Windows.Forms.ToolStripItem).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlContainer(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).pnl_Container
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetToolStripItems(ByVal target As Object) As Object
        ' Returns the strip's live Items collection, not a copy. Items added through
        ' AddToolStripItems on this result appear in the strip at once.
        Return DirectCast(target, System.Windows.Forms.ToolStrip).Items
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiCopyPath(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiCopyPath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTssl1(ByVal target As Object) As Object
        ' Returns the field for use with the ToolStripItem setters. The cast there succeeds as
        ' long as the field holds any ToolStripItem.
        Return DirectCast(target, FileManage).tssl1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiUploadDirectory(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiUploadDirectory
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiDownLoadToPC(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiDownLoadToPC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTssl2(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tssl2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSnapshot(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiSnapshot
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTssl3(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tssl3
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiShareToWeiBo(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiShareToWeiBo
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTssl5(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tssl5
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiNewFolder(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiNewFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiCopyFromPC(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiCopyFromPC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemName(ByVal target As Object, ByVal value As Object)
        ' Sets the item's Name, which is separate from the displayed Text set by
        ' SetToolStripItemText.
        DirectCast(target, System.Windows.Forms.ToolStripItem).Name = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetMenuItemShortcutKeys(ByVal target As Object, ByVal value As System.Windows.Forms.Keys)
        ' Keys is a flags enum, so a modifier and a key are combined with Or. For example,
        ' Keys.Control Or Keys.A assigns Ctrl+A.
        DirectCast(target, System.Windows.Forms.ToolStripMenuItem).ShortcutKeys = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGoToPathImage() As Object
        Return My.Resources.FileManage_GoToPath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiOpenFolder(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiOpenFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiUploadToPhone(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiUploadToPhone
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRefreshImage() As Object
        Return My.Resources.button_refresh
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemImage(ByVal target As Object, ByVal value As Object)
        ' Accepts any ToolStripItem. Value must be an Image, and passing Nothing removes the
        ' item's image.
        DirectCast(target, System.Windows.Forms.ToolStripItem).Image = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiRefresh(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiRefresh
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetToolStripSeparator1(ByVal target As Object) As Object
        ' Returns the separator field as Object. The ToolStripItem setters accept it, but
        ' SetMenuItemChecked rejects it unless it is a ToolStripMenuItem.
        Return DirectCast(target, FileManage).ToolStripSeparator1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiOpenFile(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiOpenFile
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRenameImage() As Object
        Return My.Resources.FileManage_Rename
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiRename(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiRename
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiDelete(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiDelete
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTtss4(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).ttss4
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSelectAll(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiSelectAll
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSelectInv(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiSelectInv
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetReselectImage() As Object
        Return My.Resources.button_reselect
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSelectNone(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).tsmiSelectNone
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnltbTuiBackground(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).pnltbTuiBackground
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnltbTui(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).pnltbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDock(ByVal target As Object, ByVal value As System.Windows.Forms.DockStyle)
        ' DockStyle is an enum. For example, DockStyle.Fill makes the control fill its parent's
        ' client area, and DockStyle.Top pins it to the top edge.
        DirectCast(target, System.Windows.Forms.Control).Dock = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlLoadAfcFailure(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).pnlLoadAfcFailure
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnReloadDocFileSharing(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).btnReloadDocFileSharing
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetIBooksBackgroundImage() As Object
        Return My.Resources.panel_iBooks_bg
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPanelBackgroundImage(ByVal target As Object, ByVal value As Object)
        ' Sets tbPanel's own tbBackgroundImage property, not Control.BackgroundImage. It therefore
        ' requires a tbPanel target, whereas SetBackgroundImageLayout accepts any Control.
        DirectCast(target, Welmero.Components.tbPanel).tbBackgroundImage = DirectCast(value, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblLoadAfcFailure(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblLoadAfcFailure
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlLoading(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).pnlLoading
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBackgroundImageLayout(ByVal target As Object, ByVal value As System.Windows.Forms.ImageLayout)
        ' Sets the Control-level BackgroundImageLayout. For example, ImageLayout.Stretch scales
        ' the background image to the control's size, and ImageLayout.None draws it at its
        ' original size from the top-left corner.
        DirectCast(target, System.Windows.Forms.Control).BackgroundImageLayout = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPicLoading(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).picLoading
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelAutoSize(ByVal target As Object, ByVal value As Boolean)
        ' Casts to System.Windows.Forms.Label and sets AutoSize. The tbLabel setters above instead
        ' set tbAutoSize on a tbLabel target, so the two helpers are not interchangeable.
        DirectCast(target, System.Windows.Forms.Label).AutoSize = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblLoadingDocumentSharing(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblLoadingDocumentSharing
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlDeviceVersionIsTooLow(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).pnlDeviceVersionIsTooLow
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblDeviceVersionIsTooLow(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblDeviceVersionIsTooLow
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblDownloadApp(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblDownloadApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblNoInstallAppDescription(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblNoInstallAppDescription
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnReCheck(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).btnReCheck
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlDocument(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).pnlDocument
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPanelSizeMode(ByVal target As Object, ByVal value As Welmero.Components.tbPanel.tbSizeMode)
        ' The enum type is nested inside tbPanel. The value is assigned unchanged to SizeMode.
        DirectCast(target, Welmero.Components.tbPanel).SizeMode = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnDownloadApp(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).btnDownloadApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCursor(ByVal target As Object, ByVal value As Object)
        ' Value must be a Cursor instance, such as Cursors.Hand. Passing a non-Cursor object
        ' throws InvalidCastException.
        DirectCast(target, System.Windows.Forms.Control).Cursor = DirectCast(value, System.Windows.Forms.Cursor)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonSelectable(ByVal target As Object, ByVal value As Boolean)
        ' A boolean passed straight to tbButton.Selectable. This is a different property from the
        ' Control-level TabStop set by SetTabStop.
        DirectCast(target, Welmero.Components.tbButton).Selectable = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonAdriftIconWhenHover(ByVal target As Object, ByVal value As Boolean)
        ' Like the other boolean tbButton setters, this needs no cast on the value and casts only
        ' the target.
        DirectCast(target, Welmero.Components.tbButton).tbAdriftIconWhenHover = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetButtonStyleGreen1Image() As Object
        Return My.Resources.ButtonStyle_Green1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblNoInstallDocumentApp(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblNoInstallDocumentApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFMtbTuiImage() As Object
        Return My.Resources.FM_tbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnGettbTui(ByVal target As Object) As Object
        ' The accessors from here to the end follow the same field pattern. Each returns Nothing
        ' if its field has not been assigned yet.
        Return DirectCast(target, FileManage).btnGettbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPictbTui(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).PictbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblGettbTui(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblGettbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLbltbTuiDescription(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lbltbTuiDescription
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLbltbTuiTitle(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lbltbTuiTitle
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnChecktbTui(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).btnChecktbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetArrowIconImage() As Object
        Return My.Resources.icon_arrow
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblMessage(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lblMessage
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLbltbTui(ByVal target As Object) As Object
        Return DirectCast(target, FileManage).lbltbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTbSearchControl(ByVal target As Object) As Object
        ' The field tbSearch shares its name with the type Welmero.Components.tbSearch. Reading it
        ' through the FileManage instance makes clear that the field is meant, and the result
        ' suits the tbSearch setters when its runtime type matches.
        Return DirectCast(target, FileManage).tbSearch
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchText(ByVal target As Object, ByVal value As Object)
        ' Value is cast to String and assigned to SearchText. Nothing is assigned as Nothing, and
        ' a non-string value throws InvalidCastException.
        DirectCast(target, Welmero.Components.tbSearch).SearchText = DirectCast(value, String)
    End Sub
End Class
End Namespace
