Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property app_pic_importFiles() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(27652)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(27652), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(27652), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(27652)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_txt_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(27788)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(27788), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(27788), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(27788)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_4_download_pause() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(27928)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(27928), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(27928), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(27928)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_btn_4_ignore() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28088)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28088), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28088), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28088)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_tbtui_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28220)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28220), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28220), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28220)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_next() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28332)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28332), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28332), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28332)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlargeicon_unchecked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28500)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28500), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28500), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28500)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_pic_imporFolder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28700)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28700), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28700), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28700)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_contacts() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28844)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28844), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28844), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28844)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welmero_bg_256() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28964)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28964), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28964), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28964)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_time_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29088)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29088), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29088), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29088)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tsmi_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29208)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29208), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29208), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29208)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_Tip() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29312)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29312), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29312), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29312)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_folder_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29436)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29436), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29436), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29436)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lvw_item_LargeIcon_selected() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29628)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29628), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29628), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29628)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_voicememo_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29984)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29984), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29984), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29984)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_photolib_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30136)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30136), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30136), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30136)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_order() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30256)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30256), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30256), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30256)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_carrier_step2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30392)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30392), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30392), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30392)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_update() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30520)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30520), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30520), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30520)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_wifi_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30624)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30624), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30624), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30624)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_pic_importitunes() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30768)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30768), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30768), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30768)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_bg_filepath() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30928)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30928), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30928), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30928)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_btn_2_more() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31064)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31064), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31064), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31064)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_loading_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31192)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31192), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31192), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31192)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_product_all() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31324)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31324), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31324), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31324)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_uncraked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31448)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31448), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31448), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31448)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_repair() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31556)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31556), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31556), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31556)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_repair_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31684)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31684), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31684), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31684)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_qqvideo_47() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31828)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31828), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31828), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31828)), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
