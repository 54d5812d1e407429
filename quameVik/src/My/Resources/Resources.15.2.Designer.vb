Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property pnl_bg_sub() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("pnl_bg_sub") = false) Then
                    resourceDict.Add("pnl_bg_sub", ResourceManager.GetObject("pnl_bg_sub", resourceCulture))
                End If
                Return CType(resourceDict.Item("pnl_bg_sub"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_hide() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_hide") = false) Then
                    resourceDict.Add("btn_hide", ResourceManager.GetObject("btn_hide", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_hide"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property icon_icloud() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("icon_icloud") = false) Then
                    resourceDict.Add("icon_icloud", ResourceManager.GetObject("icon_icloud", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_icloud"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property icon_bulb_off() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("icon_bulb_off") = false) Then
                    resourceDict.Add("icon_bulb_off", CType(ResourceManager,Global.System.Resources.ResourceManager).GetObject("icon_bulb_off", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_bulb_off"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_btn_Down() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_btn_Down") = false) Then
                    resourceDict.Add("Download_btn_Down", CType(ResourceManager,Global.System.Resources.ResourceManager).GetObject("Download_btn_Down", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_btn_Down"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_btn_Hove() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_btn_Hove") = false) Then
                    resourceDict.Add("Download_btn_Hove", ResourceManager.GetObject("Download_btn_Hove", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_btn_Hove"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_btn_Normal() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_btn_Normal") = false) Then
                    resourceDict.Add("Download_btn_Normal", ResourceManager.GetObject("Download_btn_Normal", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_btn_Normal"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Music_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Music_Icon_2") = false) Then
                    resourceDict.Add("Download_Music_Icon_2", ResourceManager.GetObject("Download_Music_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Music_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Ringtone_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Ringtone_Icon_2") = false) Then
                    resourceDict.Add("Download_Ringtone_Icon_2", ResourceManager.GetObject("Download_Ringtone_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Ringtone_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Soft_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Soft_Icon_2") = false) Then
                    resourceDict.Add("Download_Soft_Icon_2", ResourceManager.GetObject("Download_Soft_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Soft_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Video_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Video_Icon_2") = false) Then
                    resourceDict.Add("Download_Video_Icon_2", ResourceManager.GetObject("Download_Video_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Video_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Wallpaper_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Wallpaper_Icon_2") = false) Then
                    resourceDict.Add("Download_Wallpaper_Icon_2", ResourceManager.GetObject("Download_Wallpaper_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Wallpaper_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property FM_tbTui_16() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("FM_tbTui_16") = false) Then
                    resourceDict.Add("FM_tbTui_16", ResourceManager.GetObject("FM_tbTui_16", resourceCulture))
                End If
                Return CType(resourceDict.Item("FM_tbTui_16"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property FileManage_tbTui_24() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("FileManage_tbTui_24") = false) Then
                    resourceDict.Add("FileManage_tbTui_24", ResourceManager.GetObject("FileManage_tbTui_24", resourceCulture))
                End If
                Return CType(resourceDict.Item("FileManage_tbTui_24"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property icon_plugin() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("icon_plugin") = false) Then
                    resourceDict.Add("icon_plugin", ResourceManager.GetObject("icon_plugin", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_plugin"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property button_white() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("button_white") = false) Then
                    resourceDict.Add("button_white", ResourceManager.GetObject("button_white", resourceCulture))
                End If
                Return CType(resourceDict.Item("button_white"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_FullScreen() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_FullScreen") = false) Then
                    resourceDict.Add("btn_FullScreen", ResourceManager.GetObject("btn_FullScreen", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_FullScreen"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_Screenshot() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_Screenshot") = false) Then
                    resourceDict.Add("btn_Screenshot", ResourceManager.GetObject("btn_Screenshot", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_Screenshot"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_WeiBo() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_WeiBo") = false) Then
                    resourceDict.Add("btn_WeiBo", ResourceManager.GetObject("btn_WeiBo", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_WeiBo"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property pnl_Screenshot_bg() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("pnl_Screenshot_bg") = false) Then
                    resourceDict.Add("pnl_Screenshot_bg", ResourceManager.GetObject("pnl_Screenshot_bg", resourceCulture))
                End If
                Return CType(resourceDict.Item("pnl_Screenshot_bg"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property icon_checked() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("icon_checked") = false) Then
                    resourceDict.Add("icon_checked", ResourceManager.GetObject("icon_checked", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_checked"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_small_blue() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_small_blue") = false) Then
                    resourceDict.Add("btn_small_blue", ResourceManager.GetObject("btn_small_blue", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_small_blue"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_update_all() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_update_all") = false) Then
                    resourceDict.Add("btn_update_all", ResourceManager.GetObject("btn_update_all", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_update_all"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property TreeNode_VoiceMemo() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("TreeNode_VoiceMemo") = false) Then
                    resourceDict.Add("TreeNode_VoiceMemo", ResourceManager.GetObject("TreeNode_VoiceMemo", resourceCulture))
                End If
                Return CType(resourceDict.Item("TreeNode_VoiceMemo"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property tvw_node_bg_label() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("tvw_node_bg_label") = false) Then
                    resourceDict.Add("tvw_node_bg_label", ResourceManager.GetObject("tvw_node_bg_label", resourceCulture))
                End If
                Return CType(resourceDict.Item("tvw_node_bg_label"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property TreeNode_MusicVideo() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("TreeNode_MusicVideo") = false) Then
                    resourceDict.Add("TreeNode_MusicVideo", ResourceManager.GetObject("TreeNode_MusicVideo", resourceCulture))
                End If
                Return CType(resourceDict.Item("TreeNode_MusicVideo"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property screenshot_msg_bg() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("screenshot_msg_bg") = false) Then
                    resourceDict.Add("screenshot_msg_bg", CType(ResourceManager,Global.System.Resources.ResourceManager).GetObject("screenshot_msg_bg", resourceCulture))
                End If
                Return CType(resourceDict.Item("screenshot_msg_bg"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_4_blue() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_4_blue") = false) Then
                    resourceDict.Add("btn_4_blue", ResourceManager.GetObject("btn_4_blue", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_4_blue"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_4_white() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_4_white") = false) Then
                    resourceDict.Add("btn_4_white", ResourceManager.GetObject("btn_4_white", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_4_white"),Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
