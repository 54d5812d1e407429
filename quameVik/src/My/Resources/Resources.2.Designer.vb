Namespace My.Resources

    Partial Friend Module Resources

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property d_iPhone2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11020)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11020), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(11020), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11020)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_drop_bg_h() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11124)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11124), ResourceManager.GetObject(StringVault.Decoder.GetString(11124), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11124)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_word_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11240)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11240), ResourceManager.GetObject(StringVault.Decoder.GetString(11240), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11240)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tvw_ipad_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11344)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11344), GetResourceObject(ResourceManager, StringVault.Decoder.GetString(11344), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11344)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property pic_carrier_demo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11464)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11464), GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(11464), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11464)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_app_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11600)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11600), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(11600), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11600)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property summary_repair() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11728)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11728), WrapValue(DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(11728), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11728)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11844)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11844), WrapValue(GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(11844), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11844)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_progress_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11996)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11996), ResourceManager.GetObject(StringVault.Decoder.GetString(11996), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11996)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_tvshow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12260)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12260), GetResourceObject(ResourceManager, StringVault.Decoder.GetString(12260), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12260)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property frm_top_split() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12372)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12372), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(12372), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12372)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tool_2G_signal() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12496)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12496), ResourceManager.GetObject(StringVault.Decoder.GetString(12496), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12496)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tool_carrier_step3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12640)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12640), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(12640), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12640)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_musicvideo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12788)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12788), GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(12788), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12788)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_repair_ios_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12948)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12948), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(12948), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12948)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property media_pic_importringtone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13144)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13144), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(13144), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13144)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_oplayer_47() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13316)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13316), ResourceManager.GetObject(StringVault.Decoder.GetString(13316), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13316)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Friend ReadOnly Property ipcc_iPad_CMCC_Default() As Byte()
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13480)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13480), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(13480), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13480)), Byte())
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_icon_noapp() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13640)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13640), GetResourceObject(ResourceManager, StringVault.Decoder.GetString(13640), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13640)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property welmero_256x256() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13768)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13768), WrapValue(GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(13768), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13768)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_icon_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13900)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13900), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(13900), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13900)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_file_copy() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14028)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14028), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(14028), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14028)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_drop_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14140)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14140), ResourceManager.GetObject(StringVault.Decoder.GetString(14140), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14140)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property gif_loading_summary_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14288)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14288), ResourceManager.GetObject(StringVault.Decoder.GetString(14288), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14288)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_min() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14420)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14420), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(14420), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14420)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property top_ebook_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14524)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14524), ResourceManager.GetObject(StringVault.Decoder.GetString(14524), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14524)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property icon_usb_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14644)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14644), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(14644), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14644)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_video_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14768)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14768), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(14768), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14768)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_4_uninstall() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14908)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14908), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(14908), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14908)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property photo_pic_importwallpaper() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(15084)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(15084), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(15084), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(15084)), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
