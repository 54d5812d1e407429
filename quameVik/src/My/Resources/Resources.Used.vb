Namespace My.Resources

    ' Resources the program reads that none of the pieces declares (blank placeholders in Resources.resx).
    Partial Friend Module Resources

        Friend ReadOnly Property _new() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_new", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AllFileFilter() As String
            Get
                Return ResourceManager.GetString("AllFileFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property app_bg_header() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("app_bg_header", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_pic_importFolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("app_pic_importFolder", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_3_red", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_9_refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_9_refresh", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_abort() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_abort", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_change_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_change_icon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_checkExcpt_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_checkExcpt_4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_download() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_download", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_downloading() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_downloading", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_get_ringtones() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_get_ringtones", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_help", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_ignore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_ignore", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_more() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_more", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_setting_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_setting_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_tab_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_tab_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_tab_bg_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_tab_bg_hover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_timesort_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_timesort_down", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_65_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_65_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_edit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_mousehover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_mousehover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_selected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_selected", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_selectinvert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_selectinvert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ButtonStyle_Blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ButtonStyle_Blue", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property comp_main_title_ico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("comp_main_title_ico", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contact_btn_close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contact_btn_close", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contact_btn_trans() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contact_btn_trans", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Contact_header_fullname() As String
            Get
                Return ResourceManager.GetString("Contact_header_fullname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Contact_header_phone() As String
            Get
                Return ResourceManager.GetString("Contact_header_phone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property copy_all_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copy_all_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cube() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cube", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iPadmini() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("d_iPadmini", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iTouch5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("d_iTouch5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DbFileFilter() As String
            Get
                Return ResourceManager.GetString("DbFileFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Device_iPad() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Device_iPad", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Device_iPhone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Device_iPhone", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Device_iPhone3GS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Device_iPhone3GS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Device_iPhone4_Black() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Device_iPhone4_Black", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Device_iPhone4_White() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Device_iPhone4_White", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Device_iPod() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Device_iPod", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property deviceStatusBarIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deviceStatusBarIcon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_4_pause() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dgv_4_pause", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_app() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_app", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Download_Bottom_Bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Download_Bottom_Bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_ebook() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_ebook", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_game() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_game", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property f_download() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("f_download", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_default_47() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_default_47", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_other_47() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_other_47", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_udisk_113() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_udisk_113", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_DefaultApp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FileManage_DefaultApp", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Loading() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FileManage_Loading", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_oPlayer_iPad() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FileManage_oPlayer_iPad", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Frm_BG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Frm_BG", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_Tab() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frm_bg_Tab", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_app_store_blank() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_app_store_blank", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_button() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_button", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_button_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_button_hover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_clear_h() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_clear_h", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_blank() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_folder_blank", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_introduce() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_introduce", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_notice() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_notice", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_start__4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_start__4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_tips() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_tips", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IniFonts() As String
            Get
                Return ResourceManager.GetString("IniFonts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property iPod8_Mini_Composite_Silver_No_Shadow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPod8_Mini_Composite_Silver_No_Shadow", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_detail_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("music_detail_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property musicinfo_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("musicinfo_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property normal_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("normal_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pgb_play() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pgb_play", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property photo_default() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("photo_default", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pic_wallpaper_nodata() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_wallpaper_nodata", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_notebar_count() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pnl_bg_notebar_count", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_top() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pnl_bg_top", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ringtone_download_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ringtone_download_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property roundLoading() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("roundLoading", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ScanMusic_Null() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ScanMusic_Null", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property settings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("settings", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shortcut() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("shortcut", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property step_download() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("step_download", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property step_install() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("step_install", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property step_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("step_ok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property step_restart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("step_restart", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property summary_btn_3_rename() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("summary_btn_3_rename", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property therapy_result_fail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("therapy_result_fail", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_carrier_message_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tool_carrier_message_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_carrier_panel_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tool_carrier_panel_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_carrier_result() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tool_carrier_result", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_label_message_fail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tool_label_message_fail", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_label_message_success() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tool_label_message_success", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_tip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tool_tip", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_tip_fail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tool_tip_fail", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_tip_success() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tool_tip_success", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Toolbar_Extra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Toolbar_Extra", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Toolbar_Main() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Toolbar_Main", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Toolbar_Separator() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Toolbar_Separator", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_bg_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_bg_hover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_store() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_store", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_Disk() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TreeNode_Disk", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_iOS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TreeNode_iOS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_iPod() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TreeNode_iPod", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_info_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tvw_info_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_media_type_9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tvw_media_type_9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_phone_wallpaper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tvw_phone_wallpaper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_photolib_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tvw_photolib_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_site_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tvw_site_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_tips_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tvw_tips_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wallpaper_unselected_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wallpaper_unselected_icon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property webtab_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("webtab_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 文档() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("文档", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        Friend ReadOnly Property download_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pause_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pause_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property tvw_node_new() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tvw_node_new", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_btn_2_myfavorite_remove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_btn_2_myfavorite_remove", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
