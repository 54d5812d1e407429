Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Checkbox_Selected() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Checkbox_Selected") Then
                    resourceDict.Add("Checkbox_Selected", ResourceManager.GetObject("Checkbox_Selected", resourceCulture))
                End If
                Return CType(resourceDict("Checkbox_Selected"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Toolbar_Ringtones() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Toolbar_Ringtones") Then
                    resourceDict.Add("Toolbar_Ringtones", ResourceManager.GetObject("Toolbar_Ringtones", resourceCulture))
                End If
                Return CType(resourceDict("Toolbar_Ringtones"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_check() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_check") Then
                    resourceDict.Add("button_check", ResourceManager.GetObject("button_check", resourceCulture))
                End If
                Return CType(resourceDict("button_check"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_unknow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_unknow") Then
                    resourceDict.Add("TreeNode_unknow", ResourceManager.GetObject("TreeNode_unknow", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_unknow"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iTouch4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iTouch4") Then
                    resourceDict.Add("d_iTouch4", ResourceManager.GetObject("d_iTouch4", resourceCulture))
                End If
                Return CType(resourceDict("d_iTouch4"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property welmero_check3() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey("welmero_check3") Then
                    resourceDict.Add("welmero_check3", ResourceManager.GetObject("welmero_check3", resourceCulture))
                End If
                Return CType(resourceDict("welmero_check3"), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property info_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("info_16") Then
                    resourceDict.Add("info_16", ResourceManager.GetObject("info_16", resourceCulture))
                End If
                Return CType(resourceDict("info_16"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_photo_sub() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("tvw_photo_sub") Then
                    resourceDict.Add("tvw_photo_sub", ResourceManager.GetObject("tvw_photo_sub", resourceCulture))
                End If
                Return CType(resourceDict("tvw_photo_sub"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_camera() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_camera") Then
                    resourceDict.Add("TreeNode_camera", ResourceManager.GetObject("TreeNode_camera", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_camera"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_shortcut_FolderLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_shortcut_FolderLargeIcon") Then
                    resourceDict.Add("FM_shortcut_FolderLargeIcon", ResourceManager.GetObject("FM_shortcut_FolderLargeIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_shortcut_FolderLargeIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property login_setting() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("login_setting") Then
                    resourceDict.Add("login_setting", ResourceManager.GetObject("login_setting", resourceCulture))
                End If
                Return CType(resourceDict("login_setting"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_FileSearch() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_FileSearch") Then
                    resourceDict.Add("FileManage_FileSearch", ResourceManager.GetObject("FileManage_FileSearch", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_FileSearch"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Rename() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Rename") Then
                    resourceDict.Add("FileManage_Rename", ResourceManager.GetObject("FileManage_Rename", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Rename"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_PlistSaveAndClose() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_PlistSaveAndClose") Then
                    resourceDict.Add("FileManage_PlistSaveAndClose", ResourceManager.GetObject("FileManage_PlistSaveAndClose", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_PlistSaveAndClose"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_add() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_add") Then
                    resourceDict.Add("btn_add", ResourceManager.GetObject("btn_add", resourceCulture))
                End If
                Return CType(resourceDict("btn_add"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property app_uninstall() As String
            Get
                If Not resourceDict.ContainsKey("app_uninstall") Then
                    resourceDict.Add("app_uninstall", ResourceManager.GetObject("app_uninstall", resourceCulture))
                End If
                Return CType(resourceDict("app_uninstall"), String)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property authority_icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("authority_icon") Then
                    resourceDict.Add("authority_icon", ResourceManager.GetObject("authority_icon", resourceCulture))
                End If
                Return CType(resourceDict("authority_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_expand_unselect() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("music_expand_unselect") Then
                    resourceDict.Add("music_expand_unselect", ResourceManager.GetObject("music_expand_unselect", resourceCulture))
                End If
                Return CType(resourceDict("music_expand_unselect"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_progress_Background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("apps_progress_Background") Then
                    resourceDict.Add("apps_progress_Background", ResourceManager.GetObject("apps_progress_Background", resourceCulture))
                End If
                Return CType(resourceDict("apps_progress_Background"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_refresh() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_refresh") Then
                    resourceDict.Add("button_refresh", ResourceManager.GetObject("button_refresh", resourceCulture))
                End If
                Return CType(resourceDict("button_refresh"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_collapse_uncheck() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("music_collapse_uncheck") Then
                    resourceDict.Add("music_collapse_uncheck", ResourceManager.GetObject("music_collapse_uncheck", resourceCulture))
                End If
                Return CType(resourceDict("music_collapse_uncheck"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more") Then
                    resourceDict.Add("more", ResourceManager.GetObject("more", resourceCulture))
                End If
                Return CType(resourceDict("more"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property panel_iBooks_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("panel_iBooks_bg") Then
                    resourceDict.Add("panel_iBooks_bg", ResourceManager.GetObject("panel_iBooks_bg", resourceCulture))
                End If
                Return CType(resourceDict("panel_iBooks_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_Install() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("f_Install") Then
                    resourceDict.Add("f_Install", ResourceManager.GetObject("f_Install", resourceCulture))
                End If
                Return CType(resourceDict("f_Install"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property welmero() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey("welmero") Then
                    resourceDict.Add("welmero", ResourceManager.GetObject("welmero", resourceCulture))
                End If
                Return CType(resourceDict("welmero"), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_backup() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("apps_backup") Then
                    resourceDict.Add("apps_backup", ResourceManager.GetObject("apps_backup", resourceCulture))
                End If
                Return CType(resourceDict("apps_backup"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property musicinfo_Lyrics_UnChecked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("musicinfo_Lyrics_UnChecked") Then
                    resourceDict.Add("musicinfo_Lyrics_UnChecked", ResourceManager.GetObject("musicinfo_Lyrics-UnChecked", resourceCulture))
                End If
                Return CType(resourceDict("musicinfo_Lyrics_UnChecked"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property player_progress_dot1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("player_progress_dot1") Then
                    resourceDict.Add("player_progress_dot1", ResourceManager.GetObject("player_progress_dot1", resourceCulture))
                End If
                Return CType(resourceDict("player_progress_dot1"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("mini_bg") Then
                    resourceDict.Add("mini_bg", ResourceManager.GetObject("mini-bg", resourceCulture))
                End If
                Return CType(resourceDict("mini_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bg_splash() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("bg_splash") Then
                    resourceDict.Add("bg_splash", ResourceManager.GetObject("bg_splash", resourceCulture))
                End If
                Return CType(resourceDict("bg_splash"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_album_view() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_album_view") Then
                    resourceDict.Add("button_album_view", ResourceManager.GetObject("button_album_view", resourceCulture))
                End If
                Return CType(resourceDict("button_album_view"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_Plist() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_Plist") Then
                    resourceDict.Add("FM_Plist", ResourceManager.GetObject("FM_Plist", resourceCulture))
                End If
                Return CType(resourceDict("FM_Plist"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_Start() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("f_Start") Then
                    resourceDict.Add("f_Start", ResourceManager.GetObject("f_Start", resourceCulture))
                End If
                Return CType(resourceDict("f_Start"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
