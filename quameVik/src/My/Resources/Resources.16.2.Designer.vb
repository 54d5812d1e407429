Namespace My.Resources

    Partial Friend Module Resources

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

        Friend ReadOnly Property icon_folder_cover() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_folder_cover")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_folder_cover", resourceCulture)
                    resourceDict.Add("icon_folder_cover", obj)
                End If
                Return CType(resourceDict.Item("icon_folder_cover"), System.Drawing.Bitmap)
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

        Friend ReadOnly Property close_backstage() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("close_backstage")) Then
                    Dim obj As Object = ResourceManager.GetObject("close_backstage", resourceCulture)
                    resourceDict.Add("close_backstage", obj)
                End If
                Return CType(resourceDict.Item("close_backstage"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
