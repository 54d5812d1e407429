Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property btn_2_tab() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23540)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23540), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23540), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23540)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_restore() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23636)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23636), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23636), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23636)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_shadow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23748)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23748), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23748), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23748)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo_cn() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24156)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24156), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24156), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24156)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_turn_right() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24256)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24256), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24256), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24256)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_myfavorite_largel() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24504)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24504), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24504), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24504)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_sinaweibo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24664)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24664), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24664), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24664)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_itunesu_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24808)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24808), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24808), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24808)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_ibook_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24952)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24952), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24952), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24952)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_product_iPhone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25096)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25096), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25096), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25096)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_udisk() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25224)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25224), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25224), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25224)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_ascend_arrow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25344)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25344), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25344), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25344)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlargeicon_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25524)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25524), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25524), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25524)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_icon_music() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25716)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25716), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25716), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25716)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_ringtone_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25864)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25864), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25864), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25864)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25968)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25968), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25968), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25968)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_bg_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26068)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26068), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26068), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26068)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_4_download_start() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26216)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26216), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26216), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26216)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_openfolder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26464)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26464), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26464), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26464)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_ppt_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26588)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26588), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26588), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26588)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_green() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26692)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26692), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26692), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26692)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ipcc_iPhone_CMCC_Payload() As Byte()
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26848)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26848), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26848), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26848)), Byte())
            End Get
        End Property

        Friend ReadOnly Property tvw_tongbuapp_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27020)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27020), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27020), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27020)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_video_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27156)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27156), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27156), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27156)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iPad1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27260)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27260), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27260), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27260)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_iconmanager() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27368)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27368), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27368), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27368)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
