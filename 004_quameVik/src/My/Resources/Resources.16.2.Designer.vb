Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property pnl_bg_info() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("pnl_bg_info")) Then
                    resourceDict.Add("pnl_bg_info", ResourceManager.GetObject("pnl_bg_info", resourceCulture))
                End If
                Return CType(resourceDict.Item("pnl_bg_info"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_close() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_3_close")) Then
                    resourceDict.Add("btn_3_close", ResourceManager.GetObject("btn_3_close", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_3_close"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_software_40() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("download_software_40")) Then
                    resourceDict.Add("download_software_40", ResourceManager.GetObject("download_software_40", resourceCulture))
                End If
                Return CType(resourceDict.Item("download_software_40"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_backup() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_backup")) Then
                    resourceDict.Add("icon_backup", ResourceManager.GetObject("icon_backup", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_backup"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_category() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_category")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_category", resourceCulture)
                    resourceDict.Add("icon_category", obj)
                End If
                Return CType(resourceDict.Item("icon_category"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_restore() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_restore")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_restore", resourceCulture)
                    resourceDict.Add("icon_restore", obj)
                End If
                Return CType(resourceDict.Item("icon_restore"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_Icon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("TreeNode_Icon")) Then
                    Dim obj As Object = ResourceManager.GetObject("TreeNode_Icon", resourceCulture)
                    resourceDict.Add("TreeNode_Icon", obj)
                End If
                Return CType(resourceDict.Item("TreeNode_Icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_app_blank() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_app_blank")) Then
                    resourceDict.Add("icon_app_blank", ResourceManager.GetObject("icon_app_blank", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_app_blank"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_clear() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_clear")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_clear", resourceCulture)
                    resourceDict.Add("icon_clear", obj)
                End If
                Return CType(resourceDict.Item("icon_clear"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_clear_d() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_clear_d")) Then
                    resourceDict.Add("icon_clear_d", ResourceManager.GetObject("icon_clear_d", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_clear_d"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cover_ipad_H() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_cover_ipad_H")) Then
                    resourceDict.Add("icon_cover_ipad_H", ResourceManager.GetObject("icon_cover_ipad_H", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_cover_ipad_H"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cover_ipad_V() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_cover_ipad_V")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_cover_ipad_V", resourceCulture)
                    resourceDict.Add("icon_cover_ipad_V", obj)
                End If
                Return CType(resourceDict.Item("icon_cover_ipad_V"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cover_iphone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_cover_iphone")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_cover_iphone", resourceCulture)
                    resourceDict.Add("icon_cover_iphone", obj)
                End If
                Return CType(resourceDict.Item("icon_cover_iphone"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_del() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_del")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_del", resourceCulture)
                    resourceDict.Add("icon_del", obj)
                End If
                Return CType(resourceDict.Item("icon_del"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_error_14() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_error_14")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_error_14", resourceCulture)
                    resourceDict.Add("icon_error_14", obj)
                End If
                Return CType(resourceDict.Item("icon_error_14"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_folder")) Then
                    resourceDict.Add("icon_folder", ResourceManager.GetObject("icon_folder", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_folder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_cover() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_folder_cover")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_folder_cover", resourceCulture)
                    resourceDict.Add("icon_folder_cover", obj)
                End If
                Return CType(resourceDict.Item("icon_folder_cover"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_drop() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_folder_drop")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_folder_drop", resourceCulture)
                    resourceDict.Add("icon_folder_drop", obj)
                End If
                Return CType(resourceDict.Item("icon_folder_drop"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_ipad_bottom_H() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_ipad_bottom_H")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_ipad_bottom_H", resourceCulture)
                    resourceDict.Add("icon_ipad_bottom_H", obj)
                End If
                Return CType(resourceDict.Item("icon_ipad_bottom_H"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_ipad_bottom_V() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_ipad_bottom_V")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_ipad_bottom_V", resourceCulture)
                    resourceDict.Add("icon_ipad_bottom_V", obj)
                End If
                Return CType(resourceDict.Item("icon_ipad_bottom_V"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_iphone_bottom() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_iphone_bottom")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_iphone_bottom", resourceCulture)
                    resourceDict.Add("icon_iphone_bottom", obj)
                End If
                Return CType(resourceDict.Item("icon_iphone_bottom"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_news() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_news")) Then
                    resourceDict.Add("icon_news", ResourceManager.GetObject("icon_news", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_news"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_Screen_cover() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_Screen_cover")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_Screen_cover", resourceCulture)
                    resourceDict.Add("icon_Screen_cover", obj)
                End If
                Return CType(resourceDict.Item("icon_Screen_cover"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_select() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_select")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_select", resourceCulture)
                    resourceDict.Add("icon_select", obj)
                End If
                Return CType(resourceDict.Item("icon_select"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_shadow_ipad() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_shadow_ipad")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_shadow_ipad", resourceCulture)
                    resourceDict.Add("icon_shadow_ipad", obj)
                End If
                Return CType(resourceDict.Item("icon_shadow_ipad"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_shadow_iphone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_shadow_iphone")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_shadow_iphone", resourceCulture)
                    resourceDict.Add("icon_shadow_iphone", obj)
                End If
                Return CType(resourceDict.Item("icon_shadow_iphone"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_triangle_bottom() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_triangle_bottom")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_triangle_bottom", resourceCulture)
                    resourceDict.Add("icon_triangle_bottom", obj)
                End If
                Return CType(resourceDict.Item("icon_triangle_bottom"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_triangle_top() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_triangle_top")) Then
                    resourceDict.Add("icon_triangle_top", ResourceManager.GetObject("icon_triangle_top", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_triangle_top"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_txt_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_txt_bg")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_txt_bg", resourceCulture)
                    resourceDict.Add("icon_txt_bg", obj)
                End If
                Return CType(resourceDict.Item("icon_txt_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iPhone5() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("d_iPhone5")) Then
                    resourceDict.Add("d_iPhone5", ResourceManager.GetObject("d_iPhone5", resourceCulture))
                End If
                Return CType(resourceDict.Item("d_iPhone5"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iPhone5_w() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("d_iPhone5_w")) Then
                    Dim obj As Object = ResourceManager.GetObject("d_iPhone5_w", resourceCulture)
                    resourceDict.Add("d_iPhone5_w", obj)
                End If
                Return CType(resourceDict.Item("d_iPhone5_w"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close_backstage() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("close_backstage")) Then
                    Dim obj As Object = ResourceManager.GetObject("close_backstage", resourceCulture)
                    resourceDict.Add("close_backstage", obj)
                End If
                Return CType(resourceDict.Item("close_backstage"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_home() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_home")) Then
                    resourceDict.Add("icon_home", ResourceManager.GetObject("icon_home", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_home"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
