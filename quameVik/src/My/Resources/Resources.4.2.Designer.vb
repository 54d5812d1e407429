Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_WallPaperLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_WallPaperLargeIcon") Then
                    resourceDict.Add("FM_WallPaperLargeIcon", ResourceManager.GetObject("FM_WallPaperLargeIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_WallPaperLargeIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_PXLIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_PXLIcon") Then
                    resourceDict.Add("FM_PXLIcon", ResourceManager.GetObject("FM_PXLIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_PXLIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Checkbox_Unselected() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Checkbox_Unselected") Then
                    resourceDict.Add("Checkbox_Unselected", Global.My.Resources.Resources.ResourceManager.GetObject("Checkbox_Unselected", resourceCulture))
                End If
                Return CType(resourceDict("Checkbox_Unselected"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_btn_minimize() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("mini_btn_minimize") Then
                    resourceDict.Add("mini_btn_minimize", ResourceManager.GetObject("mini_btn_minimize", resourceCulture))
                End If
                Return CType(resourceDict("mini_btn_minimize"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_del() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("f_del") Then
                    resourceDict.Add("f_del", Global.My.Resources.Resources.ResourceManager.GetObject("f_del", resourceCulture))
                End If
                Return CType(resourceDict("f_del"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_white_41() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_white_41") Then
                    resourceDict.Add("btn_white_41", Global.My.Resources.Resources.ResourceManager.GetObject("btn_white_41", resourceCulture))
                End If
                Return CType(resourceDict("btn_white_41"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Toolbar_Options() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Toolbar_Options") Then
                    resourceDict.Add("Toolbar_Options", Global.My.Resources.Resources.ResourceManager.GetObject("Toolbar_Options", resourceCulture))
                End If
                Return CType(resourceDict("Toolbar_Options"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_ebook() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_ebook") Then
                    resourceDict.Add("TreeNode_ebook", ResourceManager.GetObject("TreeNode_ebook", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_ebook"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPhone1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iPhone1") Then
                    resourceDict.Add("d_iPhone1", ResourceManager.GetObject("d_iPhone1", resourceCulture))
                End If
                Return CType(resourceDict("d_iPhone1"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property welmero_check4() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey("welmero_check4") Then
                    resourceDict.Add("welmero_check4", ResourceManager.GetObject("welmero_check4", resourceCulture))
                End If
                Return CType(resourceDict("welmero_check4"), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_FolderLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_FolderLargeIcon") Then
                    resourceDict.Add("FM_FolderLargeIcon", Global.My.Resources.Resources.ResourceManager.GetObject("FM_FolderLargeIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_FolderLargeIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_fourstate_white() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_fourstate_white") Then
                    resourceDict.Add("button_fourstate_white", ResourceManager.GetObject("button_fourstate_white", resourceCulture))
                End If
                Return CType(resourceDict("button_fourstate_white"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iTouch1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iTouch1") Then
                    resourceDict.Add("d_iTouch1", Global.My.Resources.Resources.ResourceManager.GetObject("d_iTouch1", resourceCulture))
                End If
                Return CType(resourceDict("d_iTouch1"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Delete() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Delete") Then
                    resourceDict.Add("FileManage_Delete", ResourceManager.GetObject("FileManage_Delete", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Delete"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iTouch3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iTouch3") Then
                    resourceDict.Add("d_iTouch3", ResourceManager.GetObject("d_iTouch3", resourceCulture))
                End If
                Return CType(resourceDict("d_iTouch3"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property switch_left_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("switch_left_checked") Then
                    resourceDict.Add("switch_left_checked", Global.My.Resources.Resources.ResourceManager.GetObject("switch_left_checked", resourceCulture))
                End If
                Return CType(resourceDict("switch_left_checked"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property input_error() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("input_error") Then
                    resourceDict.Add("input_error", ResourceManager.GetObject("input_error", resourceCulture))
                End If
                Return CType(resourceDict("input_error"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property lrc_setup() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_setup") Then
                    resourceDict.Add("lrc_setup", Global.My.Resources.Resources.ResourceManager.GetObject("lrc_setup", resourceCulture))
                End If
                Return CType(resourceDict("lrc_setup"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_album_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_album_select") Then
                    resourceDict.Add("button_album_select", Global.My.Resources.Resources.ResourceManager.GetObject("button_album_select", resourceCulture))
                End If
                Return CType(resourceDict("button_album_select"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property loading() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("loading") Then
                    resourceDict.Add("loading", ResourceManager.GetObject("loading", resourceCulture))
                End If
                Return CType(resourceDict("loading"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_iPhone_New() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_iPhone_New") Then
                    resourceDict.Add("TreeNode_iPhone_New", Global.My.Resources.Resources.ResourceManager.GetObject("TreeNode_iPhone_New", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_iPhone_New"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property rtfNotice() As String
            Get
                If Not resourceDict.ContainsKey("rtfNotice") Then
                    resourceDict.Add("rtfNotice", ResourceManager.GetObject("rtfNotice", resourceCulture))
                End If
                Return CStr(resourceDict("rtfNotice"))
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property lrc_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_bg") Then
                    resourceDict.Add("lrc_bg", ResourceManager.GetObject("lrc_bg", resourceCulture))
                End If
                Return CType(resourceDict("lrc_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_shortcut_File() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_shortcut_File") Then
                    resourceDict.Add("FM_shortcut_File", ResourceManager.GetObject("FM_shortcut_File", resourceCulture))
                End If
                Return CType(resourceDict("FM_shortcut_File"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property subForm_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("subForm_bg") Then
                    resourceDict.Add("subForm_bg", ResourceManager.GetObject("subForm_bg", resourceCulture))
                End If
                Return CType(resourceDict("subForm_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ProgressWaitting004() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("ProgressWaitting004") Then
                    resourceDict.Add("ProgressWaitting004", Global.My.Resources.Resources.ResourceManager.GetObject("ProgressWaitting004", resourceCulture))
                End If
                Return CType(resourceDict("ProgressWaitting004"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_iTunesIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_iTunesIcon") Then
                    resourceDict.Add("FM_iTunesIcon", ResourceManager.GetObject("FM_iTunesIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_iTunesIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property colAdd() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("colAdd") Then
                    resourceDict.Add("colAdd", Global.My.Resources.Resources.ResourceManager.GetObject("colAdd", resourceCulture))
                End If
                Return CType(resourceDict("colAdd"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property welmero_check1() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey("welmero_check1") Then
                    resourceDict.Add("welmero_check1", Global.My.Resources.Resources.ResourceManager.GetObject("welmero_check1", resourceCulture))
                End If
                Return CType(resourceDict("welmero_check1"), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property download_software_32() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("download_software_32") Then
                    resourceDict.Add("download_software_32", ResourceManager.GetObject("download_software_32", resourceCulture))
                End If
                Return CType(resourceDict("download_software_32"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property upgrade() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("upgrade") Then
                    resourceDict.Add("upgrade", Global.My.Resources.Resources.ResourceManager.GetObject("upgrade", resourceCulture))
                End If
                Return CType(resourceDict("upgrade"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property basicmusic_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("basicmusic_background") Then
                    resourceDict.Add("basicmusic_background", ResourceManager.GetObject("basicmusic_background", resourceCulture))
                End If
                Return CType(resourceDict("basicmusic_background"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Upload() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Upload") Then
                    resourceDict.Add("FileManage_Upload", ResourceManager.GetObject("FileManage_Upload", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Upload"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
