Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_documents_large() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_documents_large") Then
                    resourceDict.Add("file_documents_large", CType( ResourceManager.GetObject("file_documents_large", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_documents_large"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_fileapp_113() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_fileapp_113") Then
                    resourceDict.Add("file_fileapp_113", ResourceManager.GetObject("file_fileapp_113", resourceCulture))
                End If
                Return CType(resourceDict("file_fileapp_113"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_filesystem_16() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_filesystem_16") Then
                    resourceDict.Add("file_filesystem_16", ResourceManager.GetObject("file_filesystem_16", resourceCulture))
                End If
                Return CType(resourceDict("file_filesystem_16"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_icon_searchnext() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_icon_searchnext") Then
                    resourceDict.Add("file_icon_searchnext", CType( ResourceManager.GetObject("file_icon_searchnext", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_icon_searchnext"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_pdf_24() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_pdf_24") Then
                    resourceDict.Add("file_pdf_24", ResourceManager.GetObject("file_pdf_24", resourceCulture))
                End If
                Return CType(resourceDict("file_pdf_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_excel_75() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_excel_75") Then
                    resourceDict.Add("file_excel_75", ResourceManager.GetObject("file_excel_75", resourceCulture))
                End If
                Return CType(resourceDict("file_excel_75"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_4_backup() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("btn_4_backup") Then
                    resourceDict.Add("btn_4_backup", ResourceManager.GetObject("btn_4_backup", resourceCulture))
                End If
                Return CType(resourceDict("btn_4_backup"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property top_udisk() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("top_udisk") Then
                    resourceDict.Add("top_udisk", ResourceManager.GetObject("top_udisk", resourceCulture))
                End If
                Return CType(resourceDict("top_udisk"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tvw_playlist_2() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("tvw_playlist_2") Then
                    resourceDict.Add("tvw_playlist_2", ResourceManager.GetObject("tvw_playlist_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_playlist_2"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_filesearch_24() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_filesearch_24") Then
                    resourceDict.Add("file_filesearch_24", ResourceManager.GetObject("file_filesearch_24", resourceCulture))
                End If
                Return CType(resourceDict("file_filesearch_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property welcome_icon_iphone_h() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("welcome_icon_iphone_h") Then
                    resourceDict.Add("welcome_icon_iphone_h", ResourceManager.GetObject("welcome_icon_iphone_h", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_iphone_h"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property dgv_4_edit() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("dgv_4_edit") Then
                    resourceDict.Add("dgv_4_edit", CType( ResourceManager.GetObject("dgv_4_edit", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("dgv_4_edit"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_videoconvert() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_videoconvert") Then
                    resourceDict.Add("more_videoconvert", ResourceManager.GetObject("more_videoconvert", resourceCulture))
                End If
                Return CType(resourceDict("more_videoconvert"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_btn_3_bg() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_btn_3_bg") Then
                    resourceDict.Add("more_btn_3_bg", CType( ResourceManager.GetObject("more_btn_3_bg", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("more_btn_3_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property icon_step1() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("icon_step1") Then
                    resourceDict.Add("icon_step1", CType( ResourceManager.GetObject("icon_step1", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_step1"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_icon_default() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("app_icon_default") Then
                    resourceDict.Add("app_icon_default", ResourceManager.GetObject("app_icon_default", resourceCulture))
                End If
                Return CType(resourceDict("app_icon_default"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_ring() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_ring") Then
                    resourceDict.Add("more_ring", ResourceManager.GetObject("more_ring", resourceCulture))
                End If
                Return CType(resourceDict("more_ring"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property icon_arrow2() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("icon_arrow2") Then
                    resourceDict.Add("icon_arrow2", ResourceManager.GetObject("icon_arrow2", resourceCulture))
                End If
                Return CType(resourceDict("icon_arrow2"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_web() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_web") Then
                    resourceDict.Add("more_web", CType( ResourceManager.GetObject("more_web", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("more_web"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property welcome_icon_ipad_h() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("welcome_icon_ipad_h") Then
                    resourceDict.Add("welcome_icon_ipad_h", ResourceManager.GetObject("welcome_icon_ipad_h", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_ipad_h"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_pic_small() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_pic_small") Then
                    resourceDict.Add("file_pic_small", CType( ResourceManager.GetObject("file_pic_small", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_pic_small"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_unfind_small() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_unfind_small") Then
                    resourceDict.Add("file_unfind_small", ResourceManager.GetObject("file_unfind_small", resourceCulture))
                End If
                Return CType(resourceDict("file_unfind_small"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property d_iPad2() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("d_iPad2") Then
                    resourceDict.Add("d_iPad2", ResourceManager.GetObject("d_iPad2", resourceCulture))
                End If
                Return CType(resourceDict("d_iPad2"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property bar_update_bg() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("bar_update_bg") Then
                    resourceDict.Add("bar_update_bg", CType( ResourceManager.GetObject("bar_update_bg", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("bar_update_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property pnl_loading_small() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("pnl_loading_small") Then
                    resourceDict.Add("pnl_loading_small", ResourceManager.GetObject("pnl_loading_small", resourceCulture))
                End If
                Return CType(resourceDict("pnl_loading_small"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property contact_default() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("contact_default") Then
                    resourceDict.Add("contact_default", ResourceManager.GetObject("contact_default", resourceCulture))
                End If
                Return CType(resourceDict("contact_default"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_podcast() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_podcast") Then
                    resourceDict.Add("more_podcast", CType( ResourceManager.GetObject("more_podcast", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("more_podcast"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property icon_ipad_bottom_V() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("icon_ipad_bottom_V") Then
                    resourceDict.Add("icon_ipad_bottom_V", CType( ResourceManager.GetObject("icon_ipad_bottom_V", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_ipad_bottom_V"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property welcome_btn_split() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("welcome_btn_split") Then
                    resourceDict.Add("welcome_btn_split", ResourceManager.GetObject("welcome_btn_split", resourceCulture))
                End If
                Return CType(resourceDict("welcome_btn_split"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_play_4() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("btn_play_4") Then
                    resourceDict.Add("btn_play_4", ResourceManager.GetObject("btn_play_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_play_4"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property top_music() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("top_music") Then
                    resourceDict.Add("top_music", ResourceManager.GetObject("top_music", resourceCulture))
                End If
                Return CType(resourceDict("top_music"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
