Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property btn_2_tab() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23496)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23518), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23540), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23562)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_restore() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23584)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23610), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23636), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23662)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_shadow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23688)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23718), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23748), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23778)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_shadow_iphone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23808)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23848), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23888), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23928)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cover_iphone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23968)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24006), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24044), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24082)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo_cn() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24120)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24138), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24156), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24174)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_turn_right() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24192)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24224), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24256), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24288)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iTouch3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24320)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24342), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24364), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24386)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_myfavorite_largel() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24408)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24456), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24504), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24552)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_sinaweibo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24600)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24632), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24664), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24696)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_itunesu_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24728)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24768), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24808), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24848)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_ibook_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24888)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24920), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24952), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24984)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_product_iPhone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25016)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25056), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25096), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25136)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_udisk() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25176)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25200), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25224), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25248)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_ascend_arrow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25272)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25308), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25344), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25380)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlargeicon_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25416)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25470), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25524), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25578)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_icon_music() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25632)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25674), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25716), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25758)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_ringtone_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25800)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25832), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25864), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25896)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25928)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25948), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25968), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25988)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_bg_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26008)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26038), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26068), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26098)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_4_download_start() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26128)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26172), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26216), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26260)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_btn() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26304)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26326), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26348), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26370)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_openfolder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26392)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26428), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26464), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26500)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_ppt_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26536)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26562), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26588), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26614)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_green() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26640)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26666), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26692), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26718)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ipcc_iPhone_CMCC_Payload() As Byte()
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26744)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26796), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26848), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26900)), Byte())
            End Get
        End Property

        Friend ReadOnly Property tvw_tongbuapp_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26952)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26986), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27020), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27054)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_video_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27088)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27122), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27156), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27190)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iPad1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27224)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27242), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27260), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27278)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_iconmanager() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27296)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27332), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27368), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27404)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property authority_icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27440)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27472), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27504), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27536)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
