Namespace My.Resources

    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    Partial Friend Module Resources

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property song_playing_unselected() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("song_playing_unselected") Then
                    resourceDict.Add("song_playing_unselected",ResourceManager.GetObject("song_playing_unselected", resourceCulture))
                End If 
                Return CType(resourceDict("song_playing_unselected"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property TreeNode_vedio() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_vedio") Then
                    resourceDict.Add("TreeNode_vedio",ResourceManager.GetObject("TreeNode_vedio", resourceCulture))
                End If 
                Return CType(resourceDict("TreeNode_vedio"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property lrc_btn_hove() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_btn_hove") Then
                    resourceDict.Add("lrc_btn_hove",ResourceManager.GetObject("lrc_btn_hove", resourceCulture))
                End If 
                Return CType(resourceDict("lrc_btn_hove"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property apple_application() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("apple_application") Then
                    resourceDict.Add("apple_application",ResourceManager.GetObject("apple_application", resourceCulture))
                End If 
                Return CType(resourceDict("apple_application"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_MyFavoriteIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_MyFavoriteIcon") Then
                    resourceDict.Add("FM_MyFavoriteIcon",ResourceManager.GetObject("FM_MyFavoriteIcon", resourceCulture))
                End If 
                Return CType(resourceDict("FM_MyFavoriteIcon"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property colLrc2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("colLrc2") Then
                    resourceDict.Add("colLrc2",ResourceManager.GetObject("colLrc2", resourceCulture))
                End If 
                Return CType(resourceDict("colLrc2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property apps_introduce() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("apps_introduce") Then
                    resourceDict.Add("apps_introduce",ResourceManager.GetObject("apps_introduce", resourceCulture))
                End If 
                Return CType(resourceDict("apps_introduce"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_prev_four() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_prev_four") Then
                    resourceDict.Add("btn_prev_four",ResourceManager.GetObject("btn_prev_four", resourceCulture))
                End If 
                Return CType(resourceDict("btn_prev_four"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property icon_bbs() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_bbs") Then
                    resourceDict.Add("icon_bbs",ResourceManager.GetObject("icon_bbs", resourceCulture))
                End If 
                Return CType(resourceDict("icon_bbs"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property login_btn() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("login_btn") Then
                    resourceDict.Add("login_btn",ResourceManager.GetObject("login_btn", resourceCulture))
                End If 
                Return CType(resourceDict("login_btn"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property d_iTouch2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iTouch2") Then
                    resourceDict.Add("d_iTouch2",ResourceManager.GetObject("d_iTouch2", resourceCulture))
                End If 
                Return CType(resourceDict("d_iTouch2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Toolbar_Clean() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Toolbar_Clean") Then
                    resourceDict.Add("Toolbar_Clean",ResourceManager.GetObject("Toolbar_Clean", resourceCulture))
                End If 
                Return CType(resourceDict("Toolbar_Clean"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property MSN_Messenger() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("MSN_Messenger") Then
                    resourceDict.Add("MSN_Messenger",ResourceManager.GetObject("MSN_Messenger", resourceCulture))
                End If 
                Return CType(resourceDict("MSN_Messenger"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property basemusicinfo_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("basemusicinfo_bg") Then
                    resourceDict.Add("basemusicinfo_bg",ResourceManager.GetObject("basemusicinfo_bg", resourceCulture))
                End If 
                Return CType(resourceDict("basemusicinfo_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FileManage_WindowsSplit() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_WindowsSplit") Then
                    resourceDict.Add("FileManage_WindowsSplit",ResourceManager.GetObject("FileManage_WindowsSplit", resourceCulture))
                End If 
                Return CType(resourceDict("FileManage_WindowsSplit"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property icon_bulb() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_bulb") Then
                    resourceDict.Add("icon_bulb",ResourceManager.GetObject("icon_bulb", resourceCulture))
                End If 
                Return CType(resourceDict("icon_bulb"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_AppLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_AppLargeIcon") Then
                    resourceDict.Add("FM_AppLargeIcon",ResourceManager.GetObject("FM_AppLargeIcon", resourceCulture))
                End If 
                Return CType(resourceDict("FM_AppLargeIcon"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Search_Previous() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Search_Previous") Then
                    resourceDict.Add("Search_Previous",ResourceManager.GetObject("Search_Previous", resourceCulture))
                End If 
                Return CType(resourceDict("Search_Previous"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property mini_previous() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("mini_previous") Then
                    resourceDict.Add("mini_previous",ResourceManager.GetObject("mini_previous", resourceCulture))
                End If 
                Return CType(resourceDict("mini_previous"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property lrc_fix() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_fix") Then
                    resourceDict.Add("lrc_fix",ResourceManager.GetObject("lrc_fix", resourceCulture))
                End If 
                Return CType(resourceDict("lrc_fix"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property login_pic_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("login_pic_bg") Then
                    resourceDict.Add("login_pic_bg",ResourceManager.GetObject("login_pic_bg", resourceCulture))
                End If 
                Return CType(resourceDict("login_pic_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ProgressWaitting007() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("ProgressWaitting007") Then
                    resourceDict.Add("ProgressWaitting007",ResourceManager.GetObject("ProgressWaitting007", resourceCulture))
                End If 
                Return CType(resourceDict("ProgressWaitting007"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property lrc_fixed() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_fixed") Then
                    resourceDict.Add("lrc_fixed",ResourceManager.GetObject("lrc_fixed", resourceCulture))
                End If 
                Return CType(resourceDict("lrc_fixed"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FileManage_GoToPath() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_GoToPath") Then
                    resourceDict.Add("FileManage_GoToPath",ResourceManager.GetObject("FileManage_GoToPath", resourceCulture))
                End If 
                Return CType(resourceDict("FileManage_GoToPath"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property music_baseinfo_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("music_baseinfo_checked") Then
                    resourceDict.Add("music_baseinfo_checked",ResourceManager.GetObject("music_baseinfo_checked", resourceCulture))
                End If 
                Return CType(resourceDict("music_baseinfo_checked"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_max() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_max") Then
                    resourceDict.Add("btn_max",ResourceManager.GetObject("btn_max", resourceCulture))
                End If 
                Return CType(resourceDict("btn_max"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property button_selectall() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_selectall") Then
                    resourceDict.Add("button_selectall",ResourceManager.GetObject("button_selectall", resourceCulture))
                End If 
                Return CType(resourceDict("button_selectall"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property mini_download() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("mini_download") Then
                    resourceDict.Add("mini_download",ResourceManager.GetObject("mini_download", resourceCulture))
                End If 
                Return CType(resourceDict("mini_download"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property switch_center_unchecked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("switch_center_unchecked") Then
                    resourceDict.Add("switch_center_unchecked",ResourceManager.GetObject("switch_center_unchecked", resourceCulture))
                End If 
                Return CType(resourceDict("switch_center_unchecked"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Toolbar_button_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Toolbar_button_bg") Then
                    resourceDict.Add("Toolbar_button_bg",ResourceManager.GetObject("Toolbar_button_bg", resourceCulture))
                End If 
                Return CType(resourceDict("Toolbar_button_bg"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
