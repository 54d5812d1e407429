Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property app_pic_importFiles() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(27568)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(27610), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(27652), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(27694)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_txt_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(27736)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(27762), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(27788), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(27814)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_4_download_pause() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(27840)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(27884), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(27928), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(27972)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_btn_4_ignore() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28016)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28052), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28088), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28124)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_tbtui_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28160)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28190), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28220), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28250)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_next() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28280)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28306), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28332), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28358)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlargeicon_unchecked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28384)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28442), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28500), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28558)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_pic_imporFolder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28616)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28658), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28700), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28742)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_contacts() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28784)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28814), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28844), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28874)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welmero_bg_256() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28904)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28934), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28964), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28994)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_time_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29024)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29056), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29088), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29120)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tsmi_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29152)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29180), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29208), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29236)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_Tip() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29264)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29288), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29312), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29336)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_folder_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29360)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29398), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29436), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29474)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lvw_item_LargeIcon_selected() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29512)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29570), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29628), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29686)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_cover() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29744)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29782), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29820), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29858)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_voicememo_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29896)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29940), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29984), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30028)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_photolib_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30072)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30104), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30136), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30168)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_order() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30200)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30228), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30256), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30284)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_carrier_step2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30312)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30352), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30392), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30432)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_update() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30472)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30496), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30520), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30544)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_wifi_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30568)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30596), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30624), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30652)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_pic_importitunes() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30680)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30724), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30768), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30812)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_bg_filepath() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30856)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30892), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30928), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30964)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_btn_2_more() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31000)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31032), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31064), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31096)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_loading_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31128)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31160), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31192), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31224)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_product_all() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31256)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31290), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31324), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31358)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_uncraked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31392)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31420), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31448), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31476)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_repair() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31504)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31530), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31556), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31582)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_repair_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31608)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31646), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31684), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31722)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_qqvideo_47() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31760)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31794), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31828), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31862)), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
