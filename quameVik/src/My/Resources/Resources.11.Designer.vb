Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_txt_75() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_txt_75")) Then
                    resourceDict.Add("file_txt_75", ResourceManager.GetObject("file_txt_75", resourceCulture))
                End If
                Return CType(resourceDict("file_txt_75"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_wallpaper_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_wallpaper_2")) Then
                    resourceDict.Add("tvw_wallpaper_2", ResourceManager.GetObject("tvw_wallpaper_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_wallpaper_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_fileshortcut_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_fileshortcut_large")) Then
                    resourceDict.Add("file_fileshortcut_large", CType(ResourceManager.GetObject("file_fileshortcut_large", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_fileshortcut_large"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pnl_loading() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("pnl_loading")) Then
                    resourceDict.Add("pnl_loading", CType(ResourceManager.GetObject("pnl_loading", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("pnl_loading"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_sort_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_sort_4")) Then
                    resourceDict.Add("btn_sort_4", ResourceManager.GetObject("btn_sort_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_sort_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_Setup() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_Setup")) Then
                    resourceDict.Add("btn_Setup", ResourceManager.GetObject("btn_Setup", resourceCulture))
                End If
                Return CType(resourceDict("btn_Setup"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_new_wifi() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_new_wifi")) Then
                    resourceDict.Add("welcome_new_wifi", ResourceManager.GetObject("welcome_new_wifi", resourceCulture))
                End If
                Return CType(resourceDict("welcome_new_wifi"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_video_75() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_video_75")) Then
                    resourceDict.Add("file_video_75", CType(ResourceManager.GetObject("file_video_75", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_video_75"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property player_voice_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_voice_bg")) Then
                    resourceDict.Add("player_voice_bg", CType(ResourceManager.GetObject("player_voice_bg", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("player_voice_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_question() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_question")) Then
                    resourceDict.Add("icon_question", CType(ResourceManager.GetObject("icon_question", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_question"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dgv_4_play() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_4_play")) Then
                    resourceDict.Add("dgv_4_play", ResourceManager.GetObject("dgv_4_play", resourceCulture))
                End If
                Return CType(resourceDict("dgv_4_play"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_4_prev() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_4_prev")) Then
                    resourceDict.Add("btn_4_prev", ResourceManager.GetObject("btn_4_prev", resourceCulture))
                End If
                Return CType(resourceDict("btn_4_prev"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_qqweibo() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_qqweibo")) Then
                    resourceDict.Add("icon_qqweibo", ResourceManager.GetObject("icon_qqweibo", resourceCulture))
                End If
                Return CType(resourceDict("icon_qqweibo"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property splash_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("splash_bg")) Then
                    resourceDict.Add("splash_bg", ResourceManager.GetObject("splash_bg", resourceCulture))
                End If
                Return CType(resourceDict("splash_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_camera_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_camera_2")) Then
                    resourceDict.Add("tvw_camera_2", ResourceManager.GetObject("tvw_camera_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_camera_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_motify_carrier_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_motify_carrier_light")) Then
                    resourceDict.Add("more_motify_carrier_light", ResourceManager.GetObject("more_motify_carrier_light", resourceCulture))
                End If
                Return CType(resourceDict("more_motify_carrier_light"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_flexplayer_113() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_flexplayer_113")) Then
                    resourceDict.Add("file_flexplayer_113", ResourceManager.GetObject("file_flexplayer_113", resourceCulture))
                End If
                Return CType(resourceDict("file_flexplayer_113"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_clear() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_clear")) Then
                    resourceDict.Add("more_clear", CType(ResourceManager.GetObject("more_clear", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("more_clear"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_import_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_import_4")) Then
                    resourceDict.Add("btn_import_4", CType(ResourceManager.GetObject("btn_import_4", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("btn_import_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_contacts_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_contacts_light")) Then
                    resourceDict.Add("more_contacts_light", ResourceManager.GetObject("more_contacts_light", resourceCulture))
                End If
                Return CType(resourceDict("more_contacts_light"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_folder_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_folder_24")) Then
                    resourceDict.Add("file_folder_24", ResourceManager.GetObject("file_folder_24", resourceCulture))
                End If
                Return CType(resourceDict("file_folder_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_select() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_select")) Then
                    resourceDict.Add("icon_select", ResourceManager.GetObject("icon_select", resourceCulture))
                End If
                Return CType(resourceDict("icon_select"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_battery() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_battery")) Then
                    resourceDict.Add("icon_battery", CType(ResourceManager.GetObject("icon_battery", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_battery"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPad2_w() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("d_iPad2_w")) Then
                    resourceDict.Add("d_iPad2_w", ResourceManager.GetObject("d_iPad2_w", resourceCulture))
                End If
                Return CType(resourceDict("d_iPad2_w"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property top_app() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_app")) Then
                    resourceDict.Add("top_app", CType(ResourceManager.GetObject("top_app", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("top_app"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_ipad_bottom_H() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_ipad_bottom_H")) Then
                    resourceDict.Add("icon_ipad_bottom_H", ResourceManager.GetObject("icon_ipad_bottom_H", resourceCulture))
                End If
                Return CType(resourceDict("icon_ipad_bottom_H"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_apps_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_apps_2")) Then
                    resourceDict.Add("tvw_apps_2", ResourceManager.GetObject("tvw_apps_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_apps_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gif_loading_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("gif_loading_24")) Then
                    resourceDict.Add("gif_loading_24", ResourceManager.GetObject("gif_loading_24", resourceCulture))
                End If
                Return CType(resourceDict("gif_loading_24"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
