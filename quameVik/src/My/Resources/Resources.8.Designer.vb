Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    Partial Friend Module Resources
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dgv_4_stop() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_4_stop")) Then
                    resourceDict.Add("dgv_4_stop", ResourceManager.GetObject("dgv_4_stop", resourceCulture))
                End If
                Return CType(resourceDict("dgv_4_stop"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property media_ibook_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("media_ibook_24")) Then
                    resourceDict.Add("media_ibook_24", ResourceManager.GetObject("media_ibook_24", resourceCulture))
                End If
                Return CType(resourceDict("media_ibook_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property top_file_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_file_light")) Then
                    resourceDict.Add("top_file_light", CType(Global.My.Resources.Resources.ResourceManager.GetObject("top_file_light", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("top_file_light"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_excel_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_excel_24")) Then
                    resourceDict.Add("file_excel_24", ResourceManager.GetObject("file_excel_24", resourceCulture))
                End If
                Return CType(resourceDict("file_excel_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_description_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_description_bg")) Then
                    resourceDict.Add("welcome_description_bg", CType(Global.My.Resources.Resources.ResourceManager.GetObject("welcome_description_bg", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("welcome_description_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_view() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_view")) Then
                    resourceDict.Add("btn_view", ResourceManager.GetObject("btn_view", resourceCulture))
                End If
                Return CType(resourceDict("btn_view"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wallpaper_default_iphone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("wallpaper_default_iphone")) Then
                    resourceDict.Add("wallpaper_default_iphone", CType(Global.My.Resources.Resources.ResourceManager.GetObject("wallpaper_default_iphone", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("wallpaper_default_iphone"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property player_play() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_play")) Then
                    resourceDict.Add("player_play", ResourceManager.GetObject("player_play", resourceCulture))
                End If
                Return CType(resourceDict("player_play"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wallpaper_default_ipad() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("wallpaper_default_ipad")) Then
                    resourceDict.Add("wallpaper_default_ipad", ResourceManager.GetObject("wallpaper_default_ipad", resourceCulture))
                End If
                Return CType(resourceDict("wallpaper_default_ipad"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property top_photo_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_photo_light")) Then
                    resourceDict.Add("top_photo_light", CType(Global.My.Resources.Resources.ResourceManager.GetObject("top_photo_light", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("top_photo_light"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_tbtui_small() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_tbtui_small")) Then
                    resourceDict.Add("file_tbtui_small", CType(Global.My.Resources.Resources.ResourceManager.GetObject("file_tbtui_small", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_tbtui_small"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property d_iTouch5_w() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("d_iTouch5_w")) Then
                    resourceDict.Add("d_iTouch5_w", ResourceManager.GetObject("d_iTouch5_w", resourceCulture))
                End If
                Return CType(resourceDict("d_iTouch5_w"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_icon_ipad() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_icon_ipad")) Then
                    resourceDict.Add("file_icon_ipad", ResourceManager.GetObject("file_icon_ipad", resourceCulture))
                End If
                Return CType(resourceDict("file_icon_ipad"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_4_screenshot() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_4_screenshot")) Then
                    resourceDict.Add("btn_4_screenshot", CType(Global.My.Resources.Resources.ResourceManager.GetObject("btn_4_screenshot", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("btn_4_screenshot"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property app_descend_arrow() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_descend_arrow")) Then
                    resourceDict.Add("app_descend_arrow", ResourceManager.GetObject("app_descend_arrow", resourceCulture))
                End If
                Return CType(resourceDict("app_descend_arrow"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_icon_usb_h() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_icon_usb_h")) Then
                    resourceDict.Add("welcome_icon_usb_h", CType(Global.My.Resources.Resources.ResourceManager.GetObject("welcome_icon_usb_h", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("welcome_icon_usb_h"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property tvw_video_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_video_2")) Then
                    resourceDict.Add("tvw_video_2", ResourceManager.GetObject("tvw_video_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_video_2"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_oplayer_113() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_oplayer_113")) Then
                    resourceDict.Add("file_oplayer_113", Global.My.Resources.Resources.ResourceManager.GetObject("file_oplayer_113", resourceCulture))
                End If
                Return CType(resourceDict("file_oplayer_113"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_turn_left() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_turn_left")) Then
                    resourceDict.Add("btn_turn_left", Global.My.Resources.Resources.ResourceManager.GetObject("btn_turn_left", resourceCulture))
                End If
                Return CType(resourceDict("btn_turn_left"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_word_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_word_24")) Then
                    resourceDict.Add("file_word_24", CType(Global.My.Resources.Resources.ResourceManager.GetObject("file_word_24", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_word_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property top_more() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_more")) Then
                    resourceDict.Add("top_more", CType(ResourceManager.GetObject("top_more", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("top_more"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property summary_contact() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_contact")) Then
                    resourceDict.Add("summary_contact", Global.My.Resources.Resources.ResourceManager.GetObject("summary_contact", resourceCulture))
                End If
                Return CType(resourceDict("summary_contact"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_pause_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_pause_4")) Then
                    resourceDict.Add("btn_pause_4", ResourceManager.GetObject("btn_pause_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_pause_4"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property app_cell_fail() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_cell_fail")) Then
                    resourceDict.Add("app_cell_fail", Global.My.Resources.Resources.ResourceManager.GetObject("app_cell_fail", resourceCulture))
                End If
                Return CType(resourceDict("app_cell_fail"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_fileempty() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_fileempty")) Then
                    resourceDict.Add("file_fileempty", Global.My.Resources.Resources.ResourceManager.GetObject("file_fileempty", resourceCulture))
                End If
                Return CType(resourceDict("file_fileempty"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property more_note_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_note_light")) Then
                    resourceDict.Add("more_note_light", ResourceManager.GetObject("more_note_light", resourceCulture))
                End If
                Return CType(resourceDict("more_note_light"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_frm_bg_new() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_frm_bg_new")) Then
                    resourceDict.Add("welcome_frm_bg_new", Global.My.Resources.Resources.ResourceManager.GetObject("welcome_frm_bg_new", resourceCulture))
                End If
                Return CType(resourceDict("welcome_frm_bg_new"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property pnl_bg_navigation() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("pnl_bg_navigation")) Then
                    resourceDict.Add("pnl_bg_navigation", Global.My.Resources.Resources.ResourceManager.GetObject("pnl_bg_navigation", resourceCulture))
                End If
                Return CType(resourceDict("pnl_bg_navigation"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property summary_btn_4_ok() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_btn_4_ok")) Then
                    resourceDict.Add("summary_btn_4_ok", Global.My.Resources.Resources.ResourceManager.GetObject("summary_btn_4_ok", resourceCulture))
                End If
                Return CType(resourceDict("summary_btn_4_ok"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
