Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property player_single() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_single")) Then
                    resourceDict.Add("player_single", ResourceManager.GetObject("player_single", resourceCulture))
                End If
                Return CType(resourceDict("player_single"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_voicememo() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_voicememo")) Then
                    resourceDict.Add("more_voicememo", ResourceManager.GetObject("more_voicememo", resourceCulture))
                End If
                Return CType(resourceDict("more_voicememo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_music_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_music_light")) Then
                    resourceDict.Add("more_music_light", ResourceManager.GetObject("more_music_light", resourceCulture))
                End If
                Return CType(resourceDict("more_music_light"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property webclip_step2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("webclip_step2")) Then
                    resourceDict.Add("webclip_step2", ResourceManager.GetObject("webclip_step2", resourceCulture))
                End If
                Return CType(resourceDict("webclip_step2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("logo")) Then
                    resourceDict.Add("logo", ResourceManager.GetObject("logo", resourceCulture))
                End If
                Return CType(resourceDict("logo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_save_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_save_4")) Then
                    resourceDict.Add("btn_save_4", ResourceManager.GetObject("btn_save_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_save_4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_info() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_info")) Then
                    resourceDict.Add("dgv_info", ResourceManager.GetObject("dgv_info", resourceCulture))
                End If
                Return CType(resourceDict("dgv_info"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_site() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_site")) Then
                    resourceDict.Add("top_site", ResourceManager.GetObject("top_site", resourceCulture))
                End If
                Return CType(resourceDict("top_site"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_file_arrow() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_file_arrow")) Then
                    resourceDict.Add("btn_file_arrow", ResourceManager.GetObject("btn_file_arrow", resourceCulture))
                End If
                Return CType(resourceDict("btn_file_arrow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property summary_btn_4_close() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_btn_4_close")) Then
                    resourceDict.Add("summary_btn_4_close", ResourceManager.GetObject("summary_btn_4_close", resourceCulture))
                End If
                Return CType(resourceDict("summary_btn_4_close"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_out() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("login_out")) Then
                    resourceDict.Add("login_out", CType(ResourceManager.GetObject("login_out", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("login_out"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_upgrade() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_upgrade")) Then
                    resourceDict.Add("icon_upgrade", ResourceManager.GetObject("icon_upgrade", resourceCulture))
                End If
                Return CType(resourceDict("icon_upgrade"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_product_iPad() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_product_iPad")) Then
                    resourceDict.Add("app_product_iPad", ResourceManager.GetObject("app_product_iPad", resourceCulture))
                End If
                Return CType(resourceDict("app_product_iPad"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_joinme() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_joinme")) Then
                    resourceDict.Add("more_joinme", ResourceManager.GetObject("more_joinme", resourceCulture))
                End If
                Return CType(resourceDict("more_joinme"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_document() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_document")) Then
                    resourceDict.Add("top_document", ResourceManager.GetObject("top_document", resourceCulture))
                End If
                Return CType(resourceDict("top_document"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property splash_bg_cn() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("splash_bg_cn")) Then
                    resourceDict.Add("splash_bg_cn", ResourceManager.GetObject("splash_bg_cn", resourceCulture))
                End If
                Return CType(resourceDict("splash_bg_cn"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_icon_iphone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_icon_iphone")) Then
                    resourceDict.Add("welcome_icon_iphone", ResourceManager.GetObject("welcome_icon_iphone", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_iphone"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_folder")) Then
                    resourceDict.Add("icon_folder", ResourceManager.GetObject("icon_folder", resourceCulture))
                End If
                Return CType(resourceDict("icon_folder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_repair_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_repair_4")) Then
                    resourceDict.Add("btn_repair_4", ResourceManager.GetObject("btn_repair_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_repair_4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_ppt_16() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_ppt_16")) Then
                    resourceDict.Add("file_ppt_16", ResourceManager.GetObject("file_ppt_16", resourceCulture))
                End If
                Return CType(resourceDict("file_ppt_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_pdf_75() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_pdf_75")) Then
                    resourceDict.Add("file_pdf_75", ResourceManager.GetObject("file_pdf_75", resourceCulture))
                End If
                Return CType(resourceDict("file_pdf_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_icon_arrow() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_icon_arrow")) Then
                    resourceDict.Add("welcome_icon_arrow", ResourceManager.GetObject("welcome_icon_arrow", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_arrow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_setting() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_setting")) Then
                    resourceDict.Add("btn_setting", CType(ResourceManager.GetObject("btn_setting", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("btn_setting"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welmero_bg_128() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welmero_bg_128")) Then
                    resourceDict.Add("welmero_bg_128", ResourceManager.GetObject("welmero_bg_128", resourceCulture))
                End If
                Return CType(resourceDict("welmero_bg_128"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_carrier_step1() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tool_carrier_step1")) Then
                    resourceDict.Add("tool_carrier_step1", ResourceManager.GetObject("tool_carrier_step1", resourceCulture))
                End If
                Return CType(resourceDict("tool_carrier_step1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cover_ipad_H() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_cover_ipad_H")) Then
                    resourceDict.Add("icon_cover_ipad_H", ResourceManager.GetObject("icon_cover_ipad_H", resourceCulture))
                End If
                Return CType(resourceDict("icon_cover_ipad_H"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_prev() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_prev")) Then
                    resourceDict.Add("player_prev", ResourceManager.GetObject("player_prev", resourceCulture))
                End If
                Return CType(resourceDict("player_prev"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_33_loading() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_33_loading")) Then
                    resourceDict.Add("dgv_33_loading", ResourceManager.GetObject("dgv_33_loading", resourceCulture))
                End If
                Return CType(resourceDict("dgv_33_loading"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wallpaper_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("wallpaper_bg")) Then
                    resourceDict.Add("wallpaper_bg", ResourceManager.GetObject("wallpaper_bg", resourceCulture))
                End If
                Return CType(resourceDict("wallpaper_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_ringmaker() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_ringmaker")) Then
                    resourceDict.Add("more_ringmaker", ResourceManager.GetObject("more_ringmaker", resourceCulture))
                End If
                Return CType(resourceDict("more_ringmaker"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_loading_14() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("gif_loading_14")) Then
                    resourceDict.Add("gif_loading_14", ResourceManager.GetObject("gif_loading_14", resourceCulture))
                End If
                Return CType(resourceDict("gif_loading_14"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
