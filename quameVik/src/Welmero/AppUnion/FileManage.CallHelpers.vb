Imports System.Runtime.CompilerServices

Namespace Welmero.AppUnion
Partial Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Every helper in this class takes its target as Object and uses DirectCast, which checks the
    ''' type and never converts. A target of the wrong runtime type throws InvalidCastException. A
    ''' target of Nothing casts to Nothing, and the member access on it then throws
    ''' NullReferenceException. NoInlining keeps each helper a separate call, so it shows as its own
    ''' frame in stack traces.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTextColorDisable(ByVal e As Object, ByVal m As System.Drawing.Color)
        DirectCast(e, Welmero.Components.tbButton).tbTextColorDisable = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWhiteColor() As System.Drawing.Color
        ' Color.White is a named known color, so comparing it with = against Color.FromArgb(255,
        ' 255, 255) gives False even though the channel values match. Compare ToArgb() results
        ' when only the values matter.
        Return System.Drawing.Color.White
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonToolTip(ByVal e As Object, ByVal m As Object)
        ' DirectCast to String accepts only a String or Nothing. Passing the Integer 5 throws
        ' instead of becoming "5", and Nothing reaches tbToolTip unchanged.
        DirectCast(e, Welmero.Components.tbButton).tbToolTip = DirectCast(m, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPictureBoxImage(ByVal e As Object, ByVal m As Object)
        DirectCast(e, System.Windows.Forms.PictureBox).Image = DirectCast(m, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPicReview(ByVal e As Object) As Object
        ' Returns the field's reference itself, so changes made through the result apply to the
        ' control on this form. e must be a FileManage; any other form throws
        ' InvalidCastException.
        Return DirectCast(e, FileManage).pic_Review
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblFilePath(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblFilePath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelAutoEllipsis(ByVal e As Object, ByVal m As Boolean)
        DirectCast(e, Welmero.Components.tbLabel).AutoEllipsis = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelTbAutoSize(ByVal e As Object, ByVal m As Boolean)
        ' Sets the component's own tbAutoSize, not Control.AutoSize; the two are separate members
        ' set by separate helpers.
        DirectCast(e, Welmero.Components.tbLabel).tbAutoSize = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelHideImage(ByVal e As Object, ByVal m As Boolean)
        DirectCast(e, Welmero.Components.tbLabel).tbHideImage = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelShadowColor(ByVal e As Object, ByVal m As System.Drawing.Color)
        DirectCast(e, Welmero.Components.tbLabel).tbShadowColor = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTabStop(ByVal e As Object, ByVal m As Boolean)
        ' Accepts any object that is a Control. Most other setters here accept only their one
        ' component type.
        DirectCast(e, System.Windows.Forms.Control).TabStop = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSinaTLog2Image() As Object
        ' A My.Resources image property builds a new Image from the resource data on every read.
        ' The same holds for each resource getter here, so two controls given two separate calls
        ' do not share one bitmap object.
        Return My.Resources.sinaTLog2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonShowToolTipOnButton(ByVal e As Object, ByVal m As Boolean)
        DirectCast(e, Welmero.Components.tbButton).tbShowToolTipOnButton = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonText(ByVal e As Object, ByVal m As Object)
        ' m must be a String or Nothing; any other type throws rather than being converted to
        ' text.
        DirectCast(e, Welmero.Components.tbButton).tbText = DirectCast(m, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTextColor(ByVal e As Object, ByVal m As System.Drawing.Color)
        DirectCast(e, Welmero.Components.tbButton).tbTextColor = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTextColorDown(ByVal e As Object, ByVal m As System.Drawing.Color)
        DirectCast(e, Welmero.Components.tbButton).tbTextColorDown = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnUseOtherApp(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).btnUseOtherApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPadding(ByVal e As Object, ByVal m As System.Windows.Forms.Padding)
        ' Padding is a structure, so the control stores a copy. Changing the caller's Padding
        ' variable afterwards does not reach the control.
        DirectCast(e, System.Windows.Forms.Control).Padding = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetButtonStyleWhiteImage() As Object
        Return My.Resources.ButtonStyle_White
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonImageMouseDown(ByVal e As Object, ByVal m As Object)
        ' m must be an Image or Nothing; an object of any other type throws InvalidCastException.
        DirectCast(e, Welmero.Components.tbButton).tbImageMouseDown = DirectCast(m, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonSplit(ByVal e As Object, ByVal m As Object)
        DirectCast(e, Welmero.Components.tbButton).tbSplit = DirectCast(m, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblTotalCount(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblTotalCount
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonAutoSize(ByVal e As Object, ByVal m As Boolean)
        ' Sets tbAutoSize on a tbButton. It is a different member from the tbAutoSize of a tbLabel
        ' set above, even though the names match.
        DirectCast(e, Welmero.Components.tbButton).tbAutoSize = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetButtonStyle1Image() As Object
        Return My.Resources.ButtonStyle1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonIconPlaceText(ByVal e As Object, ByVal m As Integer)
        DirectCast(e, Welmero.Components.tbButton).tbIconPlaceText = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonImageDisabled(ByVal e As Object, ByVal m As Object)
        DirectCast(e, Welmero.Components.tbButton).tbImageDisabled = DirectCast(m, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonImageMouseHover(ByVal e As Object, ByVal m As Object)
        DirectCast(e, Welmero.Components.tbButton).tbImageMouseHover = DirectCast(m, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonTextAlign(ByVal e As Object, ByVal m As System.Drawing.ContentAlignment)
        DirectCast(e, Welmero.Components.tbButton).tbTextAlign = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetVisible(ByVal e As Object, ByVal m As Boolean)
        ' Setting Visible to True on a control whose parent is hidden leaves it hidden until the
        ' parent is shown as well.
        DirectCast(e, System.Windows.Forms.Control).Visible = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlJumpTo(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).pnlJumpTo
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPanelSplit(ByVal e As Object, ByVal m As Object)
        DirectCast(e, Welmero.Components.tbPanel).tbSplit = DirectCast(m, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnGoToPathClose(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).btnGoToPathClose
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonIconMore(ByVal e As Object, ByVal m As Boolean)
        DirectCast(e, Welmero.Components.tbButton).tbIconMore = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonIconMouseDown(ByVal e As Object, ByVal m As Object)
        DirectCast(e, Welmero.Components.tbButton).tbIconMouseDown = DirectCast(m, System.Drawing.Image)
    End Sub

    ''' <summary>
    ''' Returns the search menu as Object; pass it to SetContextMenuStrip or GetToolStripItems,
    ''' whose casts match its type.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMunSearch(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).munSearch
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetContextMenuStrip(ByVal e As Object, ByVal m As Object)
        ' m must be a ContextMenuStrip or Nothing. One strip may be given to several controls; its
        ' SourceControl then tells which control opened it.
        DirectCast(e, System.Windows.Forms.Control).ContextMenuStrip = DirectCast(m, System.Windows.Forms.ContextMenuStrip)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchMaxLength(ByVal e As Object, ByVal m As Integer)
        DirectCast(e, Welmero.Components.tbSearch).MaxLength = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtGoToPath(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).txtGoToPath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchReadOnly(ByVal e As Object, ByVal m As Boolean)
        DirectCast(e, Welmero.Components.tbSearch).ReadOnly = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchShowMore(ByVal e As Object, ByVal m As Boolean)
        DirectCast(e, Welmero.Components.tbSearch).ShowMore = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchTimerInterval(ByVal e As Object, ByVal m As Double)
        ' The interval is taken as a Double and passed through as is; no rounding happens in this
        ' helper.
        DirectCast(e, Welmero.Components.tbSearch).TimerInterval = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSearchFolder(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiSearchFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSearchFolderTop(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiSearchFolderTop
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSearchApp(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiSearchApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddToolStripItems(ByVal e As Object, ByVal m As Object)
        ' m must be an array whose runtime type is assignable to ToolStripItem(). .NET arrays are
        ' covariant, so a ToolStripMenuItem() array passes. A List(Of ToolStripItem) throws
        ' InvalidCastException. AddRange throws ArgumentNullException when the array is Nothing,
        ' and the items are appended in array order.
        DirectCast(e, System.Windows.Forms.ToolStripItemCollection).AddRange(DirectCast(m, System.Windows.Forms.ToolStripItem()))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetMenuItemChecked(ByVal e As Object, ByVal m As Boolean)
        ' Setting Checked from code raises CheckedChanged when the value changes, so handlers on
        ' that event run from this call too.
        DirectCast(e, System.Windows.Forms.ToolStripMenuItem).Checked = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemSize(ByVal e As Object, ByVal m As System.Drawing.Size)
        ' Size is a structure, so the item keeps a copy of the value passed in.
        DirectCast(e, System.Windows.Forms.ToolStripItem).Size = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemText(ByVal e As Object, ByVal m As Object)
        DirectCast(e, System.Windows.Forms.ToolStripItem).Text = DirectCast(m, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlContainer(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).pnl_Container
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetToolStripItems(ByVal e As Object) As Object
        ' Returns the strip's live Items collection, not a snapshot, so AddToolStripItems on the
        ' result changes the menu at once. e must be a ToolStrip; a ContextMenuStrip such as
        ' munSearch qualifies because it derives from ToolStrip.
        Return DirectCast(e, System.Windows.Forms.ToolStrip).Items
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiCopyPath(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiCopyPath
    End Function

    ''' <summary>
    ''' The tssl fields are ToolStripLabel items, so they also fit the ToolStripItem() arrays and
    ''' the ToolStripItem setters.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTssl1(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tssl1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiUploadDirectory(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiUploadDirectory
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiDownLoadToPC(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiDownLoadToPC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTssl2(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tssl2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSnapshot(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiSnapshot
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTssl3(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tssl3
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiShareToWeiBo(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiShareToWeiBo
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTssl5(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tssl5
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiNewFolder(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiNewFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiCopyFromPC(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiCopyFromPC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemName(ByVal e As Object, ByVal m As Object)
        ' ToolStripItemCollection looks items up by Name through its string indexer and
        ' ContainsKey. With a duplicate Name, the indexer returns only the first match.
        DirectCast(e, System.Windows.Forms.ToolStripItem).Name = DirectCast(m, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetMenuItemShortcutKeys(ByVal e As Object, ByVal m As System.Windows.Forms.Keys)
        ' ShortcutKeys rejects combinations that are not valid shortcuts with
        ' InvalidEnumArgumentException. Pass a modifier with the key, such as Keys.Control Or
        ' Keys.A, rather than a plain letter.
        DirectCast(e, System.Windows.Forms.ToolStripMenuItem).ShortcutKeys = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGoToPathImage() As Object
        Return My.Resources.FileManage_GoToPath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiOpenFolder(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiOpenFolder
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiUploadToPhone(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiUploadToPhone
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRefreshImage() As Object
        Return My.Resources.button_refresh
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetToolStripItemImage(ByVal e As Object, ByVal m As Object)
        ' m must be an Image or Nothing. This helper works on any ToolStripItem, including labels
        ' and separators.
        DirectCast(e, System.Windows.Forms.ToolStripItem).Image = DirectCast(m, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiRefresh(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiRefresh
    End Function

    ''' <summary>
    ''' A ToolStripSeparator is a ToolStripItem, so it can go into the arrays passed to
    ''' AddToolStripItems along with the menu items.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetToolStripSeparator1(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).ToolStripSeparator1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiOpenFile(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiOpenFile
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRenameImage() As Object
        Return My.Resources.FileManage_Rename
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiRename(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiRename
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiDelete(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiDelete
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTtss4(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).ttss4
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSelectAll(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiSelectAll
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSelectInv(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiSelectInv
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetReselectImage() As Object
        Return My.Resources.button_reselect
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTsmiSelectNone(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tsmiSelectNone
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnltbTuiBackground(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).pnltbTuiBackground
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnltbTui(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).pnltbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDock(ByVal e As Object, ByVal m As System.Windows.Forms.DockStyle)
        DirectCast(e, System.Windows.Forms.Control).Dock = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlLoadAfcFailure(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).pnlLoadAfcFailure
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnReloadDocFileSharing(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).btnReloadDocFileSharing
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetIBooksBackgroundImage() As Object
        Return My.Resources.panel_iBooks_bg
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPanelBackgroundImage(ByVal e As Object, ByVal m As Object)
        ' Sets the tbPanel's own image member, which is distinct from Control.BackgroundImage;
        ' SetBackgroundImageLayout acts on the framework member.
        DirectCast(e, Welmero.Components.tbPanel).tbBackgroundImage = DirectCast(m, System.Drawing.Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblLoadAfcFailure(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblLoadAfcFailure
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlLoading(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).pnlLoading
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetBackgroundImageLayout(ByVal e As Object, ByVal m As System.Windows.Forms.ImageLayout)
        DirectCast(e, System.Windows.Forms.Control).BackgroundImageLayout = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPicLoading(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).picLoading
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelAutoSize(ByVal e As Object, ByVal m As Boolean)
        ' Casts to the framework Label rather than tbLabel, so it sets the standard AutoSize
        ' property. tbAutoSize on a tbLabel is a separate member, set by SetLabelTbAutoSize.
        DirectCast(e, System.Windows.Forms.Label).AutoSize = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblLoadingDocumentSharing(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblLoadingDocumentSharing
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlDeviceVersionIsTooLow(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).pnlDeviceVersionIsTooLow
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblDeviceVersionIsTooLow(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblDeviceVersionIsTooLow
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblDownloadApp(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblDownloadApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblNoInstallAppDescription(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblNoInstallAppDescription
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnReCheck(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).btnReCheck
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPnlDocument(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).pnlDocument
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPanelSizeMode(ByVal e As Object, ByVal m As Welmero.Components.tbPanel.tbSizeMode)
        ' Visual Basic lets any value of the underlying integer type be cast to an enum, so a
        ' value like CType(99, tbSizeMode) passes this call unchecked.
        DirectCast(e, Welmero.Components.tbPanel).SizeMode = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnDownloadApp(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).btnDownloadApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCursor(ByVal e As Object, ByVal m As Object)
        ' m must be a Cursor or Nothing; any other object throws InvalidCastException.
        DirectCast(e, System.Windows.Forms.Control).Cursor = DirectCast(m, System.Windows.Forms.Cursor)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonSelectable(ByVal e As Object, ByVal m As Boolean)
        DirectCast(e, Welmero.Components.tbButton).Selectable = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetButtonAdriftIconWhenHover(ByVal e As Object, ByVal m As Boolean)
        DirectCast(e, Welmero.Components.tbButton).tbAdriftIconWhenHover = m
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetButtonStyleGreen1Image() As Object
        Return My.Resources.ButtonStyle_Green1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblNoInstallDocumentApp(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblNoInstallDocumentApp
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFMtbTuiImage() As Object
        Return My.Resources.FM_tbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnGettbTui(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).btnGettbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPictbTui(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).PictbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblGettbTui(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblGettbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLbltbTuiDescription(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lbltbTuiDescription
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLbltbTuiTitle(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lbltbTuiTitle
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBtnChecktbTui(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).btnChecktbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetArrowIconImage() As Object
        Return My.Resources.icon_arrow
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblMessage(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lblMessage
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLbltbTui(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).lbltbTui
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTbSearchControl(ByVal e As Object) As Object
        Return DirectCast(e, FileManage).tbSearch
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSearchText(ByVal e As Object, ByVal m As Object)
        ' Takes the text as Object and accepts only a String or Nothing; a number or other value
        ' throws rather than being formatted.
        DirectCast(e, Welmero.Components.tbSearch).SearchText = DirectCast(m, String)
    End Sub
End Class
End Namespace
