Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_plist_small() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_plist_small")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("file_plist_small", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_plist_small", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_plist_small"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_audiobook() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("more_audiobook")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("more_audiobook", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("more_audiobook", tmp)
                End If
                Return CType(My.Resources.resourceDict("more_audiobook"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property summary_music() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("summary_music")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("summary_music", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("summary_music", tmp)
                End If
                Return CType(My.Resources.resourceDict("summary_music"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pnl_bg_border() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("pnl_bg_border")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("pnl_bg_border", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("pnl_bg_border", tmp)
                End If
                Return CType(My.Resources.resourceDict("pnl_bg_border"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property app_btn_4_open() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("app_btn_4_open")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("app_btn_4_open", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("app_btn_4_open", tmp)
                End If
                Return CType(My.Resources.resourceDict("app_btn_4_open"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property top_udisk_light() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("top_udisk_light")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("top_udisk_light", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("top_udisk_light", tmp)
                End If
                Return CType(My.Resources.resourceDict("top_udisk_light"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_3_cancel() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_3_cancel")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("btn_3_cancel", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_3_cancel", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_3_cancel"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_addfolder_4() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_addfolder_4")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("btn_addfolder_4", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_addfolder_4", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_addfolder_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_document() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("more_document")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("more_document", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("more_document", tmp)
                End If
                Return CType(My.Resources.resourceDict("more_document"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_tbtui_large() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_tbtui_large")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("file_tbtui_large", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_tbtui_large", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_tbtui_large"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_icon_iphone() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_icon_iphone")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("file_icon_iphone", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_icon_iphone", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_icon_iphone"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_delete_4() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_delete_4")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("btn_delete_4", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_delete_4", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_delete_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_musicsearch_2() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("tvw_musicsearch_2")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("tvw_musicsearch_2", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("tvw_musicsearch_2", tmp)
                End If
                Return CType(My.Resources.resourceDict("tvw_musicsearch_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_file_light() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("more_file_light")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("more_file_light", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("more_file_light", tmp)
                End If
                Return CType(My.Resources.resourceDict("more_file_light"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_selectvideo_4() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_selectvideo_4")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("btn_selectvideo_4", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_selectvideo_4", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_selectvideo_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_video_24() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_video_24")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("file_video_24", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_video_24", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_video_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_4_fullScreen() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_4_fullScreen")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("btn_4_fullScreen", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_4_fullScreen", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_4_fullScreen"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_document_light() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("more_document_light")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("more_document_light", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("more_document_light", tmp)
                End If
                Return CType(My.Resources.resourceDict("more_document_light"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property app_pxl_uninstall() As String
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("app_pxl_uninstall")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("app_pxl_uninstall", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("app_pxl_uninstall", tmp)
                End If
                Return CStr(My.Resources.resourceDict("app_pxl_uninstall"))
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_4_setting() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_4_setting")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("btn_4_setting", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_4_setting", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_4_setting"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_icon_wifi() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("welcome_icon_wifi")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("welcome_icon_wifi", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("welcome_icon_wifi", tmp)
                End If
                Return CType(My.Resources.resourceDict("welcome_icon_wifi"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pnl_bg_about_bottom() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("pnl_bg_about_bottom")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("pnl_bg_about_bottom", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("pnl_bg_about_bottom", tmp)
                End If
                Return CType(My.Resources.resourceDict("pnl_bg_about_bottom"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_pdf_16() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_pdf_16")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("file_pdf_16", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_pdf_16", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_pdf_16"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_jvjing_2() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("tvw_jvjing_2")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("tvw_jvjing_2", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("tvw_jvjing_2", tmp)
                End If
                Return CType(My.Resources.resourceDict("tvw_jvjing_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_icon_ipad() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("welcome_icon_ipad")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("welcome_icon_ipad", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("welcome_icon_ipad", tmp)
                End If
                Return CType(My.Resources.resourceDict("welcome_icon_ipad"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_btn_4_back() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_btn_4_back")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("file_btn_4_back", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_btn_4_back", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_btn_4_back"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_txt_16() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_txt_16")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("file_txt_16", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_txt_16", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_txt_16"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property media_default_album() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("media_default_album")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("media_default_album", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("media_default_album", tmp)
                End If
                Return CType(My.Resources.resourceDict("media_default_album"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contact_btn_down() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("contact_btn_down")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("contact_btn_down", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("contact_btn_down", tmp)
                End If
                Return CType(My.Resources.resourceDict("contact_btn_down"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property top_file() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("top_file")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("top_file", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("top_file", tmp)
                End If
                Return CType(My.Resources.resourceDict("top_file"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPhone5_w() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("d_iPhone5_w")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("d_iPhone5_w", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("d_iPhone5_w", tmp)
                End If
                Return CType(My.Resources.resourceDict("d_iPhone5_w"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
