Namespace My.Resources

    Partial Friend Module Resources

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_pic_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_pic_large")) Then
                    resourceDict.Add("file_pic_large", ResourceManager.GetObject("file_pic_large", resourceCulture))
                End If
                Return CType(resourceDict("file_pic_large"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property icon_folder_drop() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_folder_drop")) Then
                    resourceDict.Add("icon_folder_drop", ResourceManager.GetObject("icon_folder_drop", resourceCulture))
                End If
                Return CType(resourceDict("icon_folder_drop"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property icon_home() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_home")) Then
                    resourceDict.Add("icon_home", ResourceManager.GetObject("icon_home", resourceCulture))
                End If
                Return CType(resourceDict("icon_home"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property icon_battery_wifi() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_battery_wifi")) Then
                    resourceDict.Add("icon_battery_wifi", ResourceManager.GetObject("icon_battery_wifi", resourceCulture))
                End If
                Return CType(resourceDict("icon_battery_wifi"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property summary_books() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_books")) Then
                    resourceDict.Add("summary_books", ResourceManager.GetObject("summary_books", resourceCulture))
                End If
                Return CType(resourceDict("summary_books"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_error_input() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_error_input")) Then
                    resourceDict.Add("btn_error_input", ResourceManager.GetObject("btn_error_input", resourceCulture))
                End If
                Return CType(resourceDict("btn_error_input"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property tool_ts_background() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tool_ts_background")) Then
                    resourceDict.Add("tool_ts_background", ResourceManager.GetObject("tool_ts_background", resourceCulture))
                End If
                Return CType(resourceDict("tool_ts_background"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_install_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_install_4")) Then
                    resourceDict.Add("btn_install_4", ResourceManager.GetObject("btn_install_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_install_4"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property summary_btn_3_edit() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_btn_3_edit")) Then
                    resourceDict.Add("summary_btn_3_edit", ResourceManager.GetObject("summary_btn_3_edit", resourceCulture))
                End If
                Return CType(resourceDict("summary_btn_3_edit"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property dgv_waiting() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_waiting")) Then
                    resourceDict.Add("dgv_waiting", ResourceManager.GetObject("dgv_waiting", resourceCulture))
                End If
                Return CType(resourceDict("dgv_waiting"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property player_random() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_random")) Then
                    resourceDict.Add("player_random", ResourceManager.GetObject("player_random", resourceCulture))
                End If
                Return CType(resourceDict("player_random"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property app_icon_white() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_icon_white")) Then
                    resourceDict.Add("app_icon_white", ResourceManager.GetObject("app_icon_white", resourceCulture))
                End If
                Return CType(resourceDict("app_icon_white"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property pnl_bg_info() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("pnl_bg_info")) Then
                    resourceDict.Add("pnl_bg_info", ResourceManager.GetObject("pnl_bg_info", resourceCulture))
                End If
                Return CType(resourceDict("pnl_bg_info"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_addnote_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_addnote_4")) Then
                    resourceDict.Add("btn_addnote_4", ResourceManager.GetObject("btn_addnote_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_addnote_4"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_filesearch_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_filesearch_large")) Then
                    resourceDict.Add("file_filesearch_large", ResourceManager.GetObject("file_filesearch_large", resourceCulture))
                End If
                Return CType(resourceDict("file_filesearch_large"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_icon_searchprevious() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_icon_searchprevious")) Then
                    resourceDict.Add("file_icon_searchprevious", ResourceManager.GetObject("file_icon_searchprevious", resourceCulture))
                End If
                Return CType(resourceDict("file_icon_searchprevious"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property summary_btn_3_disconnect() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_btn_3_disconnect")) Then
                    resourceDict.Add("summary_btn_3_disconnect", ResourceManager.GetObject("summary_btn_3_disconnect", resourceCulture))
                End If
                Return CType(resourceDict("summary_btn_3_disconnect"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property dgv_uncrakedwepay() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_uncrakedwepay")) Then
                    resourceDict.Add("dgv_uncrakedwepay", ResourceManager.GetObject("dgv_uncrakedwepay", resourceCulture))
                End If
                Return CType(resourceDict("dgv_uncrakedwepay"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_excel_16() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_excel_16")) Then
                    resourceDict.Add("file_excel_16", ResourceManager.GetObject("file_excel_16", resourceCulture))
                End If
                Return CType(resourceDict("file_excel_16"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property tvw_filesharing_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_filesharing_2")) Then
                    resourceDict.Add("tvw_filesharing_2", ResourceManager.GetObject("tvw_filesharing_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_filesharing_2"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_viewlist_checked() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_viewlist_checked")) Then
                    resourceDict.Add("btn_viewlist_checked", ResourceManager.GetObject("btn_viewlist_checked", resourceCulture))
                End If
                Return CType(resourceDict("btn_viewlist_checked"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property summary_video() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_video")) Then
                    resourceDict.Add("summary_video", ResourceManager.GetObject("summary_video", resourceCulture))
                End If
                Return CType(resourceDict("summary_video"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_addcontactgroup_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_addcontactgroup_4")) Then
                    resourceDict.Add("btn_addcontactgroup_4", ResourceManager.GetObject("btn_addcontactgroup_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_addcontactgroup_4"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property more_itunesu() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_itunesu")) Then
                    resourceDict.Add("more_itunesu", ResourceManager.GetObject("more_itunesu", resourceCulture))
                End If
                Return CType(resourceDict("more_itunesu"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_ipa_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_ipa_large")) Then
                    resourceDict.Add("file_ipa_large", ResourceManager.GetObject("file_ipa_large", resourceCulture))
                End If
                Return CType(resourceDict("file_ipa_large"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_file_small() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_file_small")) Then
                    resourceDict.Add("file_file_small", ResourceManager.GetObject("file_file_small", resourceCulture))
                End If
                Return CType(resourceDict("file_file_small"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_refresh() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_refresh")) Then
                    resourceDict.Add("btn_refresh", ResourceManager.GetObject("btn_refresh", resourceCulture))
                End If
                Return CType(resourceDict("btn_refresh"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property app_progress_value() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_progress_value")) Then
                    resourceDict.Add("app_progress_value", ResourceManager.GetObject("app_progress_value", resourceCulture))
                End If
                Return CType(resourceDict("app_progress_value"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property tvw_music_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_music_2")) Then
                    resourceDict.Add("tvw_music_2", ResourceManager.GetObject("tvw_music_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_music_2"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property more_home() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_home")) Then
                    resourceDict.Add("more_home", ResourceManager.GetObject("more_home", resourceCulture))
                End If
                Return CType(resourceDict("more_home"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
