Namespace My.Resources

    Partial Friend Module Resources

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property d_iPhone2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(10976)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(10998), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(11020), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11042)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_drop_bg_h() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11064)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11094), ResourceManager.GetObject(StringVault.Decoder.GetString(11124), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11154)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_word_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11184)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11212), ResourceManager.GetObject(StringVault.Decoder.GetString(11240), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11268)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tvw_ipad_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11296)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11320), GetResourceObject(ResourceManager, StringVault.Decoder.GetString(11344), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11368)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property pic_carrier_demo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11392)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11428), GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(11464), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11500)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_app_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11536)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11568), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(11600), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11632)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property summary_repair() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11664)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11696), WrapValue(DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(11728), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11760)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11792)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11818), WrapValue(GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(11844), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11870)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_progress_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11896)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11946), ResourceManager.GetObject(StringVault.Decoder.GetString(11996), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12046)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_backup_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12096)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12124), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(12152), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12180)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_tvshow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12208)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12234), GetResourceObject(ResourceManager, StringVault.Decoder.GetString(12260), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12286)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property frm_top_split() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12312)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12342), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(12372), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12402)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tool_2G_signal() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12432)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12464), ResourceManager.GetObject(StringVault.Decoder.GetString(12496), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12528)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tool_carrier_step3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12560)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12600), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(12640), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12680)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_musicvideo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12720)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12754), GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(12788), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12822)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_repair_ios_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12856)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12902), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(12948), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12994)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property media_pic_importringtone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13040)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13092), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(13144), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13196)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_oplayer_47() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13248)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13282), ResourceManager.GetObject(StringVault.Decoder.GetString(13316), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13350)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Friend ReadOnly Property ipcc_iPad_CMCC_Default() As Byte()
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13384)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13432), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(13480), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13528)), Byte())
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_icon_noapp() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13576)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13608), GetResourceObject(ResourceManager, StringVault.Decoder.GetString(13640), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13672)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property welmero_256x256() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13704)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13736), WrapValue(GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(13768), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13800)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_icon_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13832)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13866), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(13900), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13934)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_file_copy() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13968)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13998), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(14028), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14058)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_drop_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14088)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14114), ResourceManager.GetObject(StringVault.Decoder.GetString(14140), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14166)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property gif_loading_summary_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14192)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14240), ResourceManager.GetObject(StringVault.Decoder.GetString(14288), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14336)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_min() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14384)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14402), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(14420), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14438)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property top_ebook_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14456)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14490), ResourceManager.GetObject(StringVault.Decoder.GetString(14524), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14558)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property icon_usb_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14592)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14618), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(14644), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14670)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_video_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14696)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14732), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(14768), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14804)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_4_uninstall() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14840)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14874), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(14908), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14942)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property photo_pic_importwallpaper() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14976)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(15030), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(15084), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(15138)), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
