Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property icon_warning() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55512)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55512), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(55512), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55512)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_qqvideo_113() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55640)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55640), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(55640), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55640)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_addcontact_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55784)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55784), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(55784), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55784)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_label_descrypt() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55940)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55940), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(55940), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55940)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_cydia_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56096)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56096), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(56096), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56096)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_sub() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56216)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56216), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(56216), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56216)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_icon_gray() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56324)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56324), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(56324), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56324)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_iconmanager_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56480)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56480), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(56480), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56480)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_ignore_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56632)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56632), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(56632), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56632)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_icon_no_app() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56760)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56760), ToResourceValue(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(56760), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56760)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_state() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56888)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56888), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(56888), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56888)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welmero_bg_64() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57000)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57000), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(57000), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57000)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_loop() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57332)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57332), ToResourceValue(CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(57332), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57332)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_fileapp_47() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57452)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57452), ResourceManager.GetObject(StringProtection.StringTable.GetString(57452), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57452)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_video() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57564)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57564), CObj(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(57564), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57564)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_stop() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57780)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57780), CObj(ResourceManager.GetObject(StringProtection.StringTable.GetString(57780), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57780)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contact_btn_3_add() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57916)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57916), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(57916), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57916)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_tvshow_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58068)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58068), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(58068), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58068)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_pause() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58392)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58392), ResourceManager.GetObject(StringProtection.StringTable.GetString(58392), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58392)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_video_100() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58512)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58512), ResourceManager.GetObject(StringProtection.StringTable.GetString(58512), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58512)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_ringmaker_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58644)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58644), CObj(ResourceManager.GetObject(StringProtection.StringTable.GetString(58644), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58644)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iPadmini_w() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58768)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58768), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(58768), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58768)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_3G_signal() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58888)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58888), CObj(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(58888), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58888)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_voice() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(59008)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(59008), CObj(ResourceManager.GetObject(StringProtection.StringTable.GetString(59008), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(59008)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_audiobook_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(59152)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(59152), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(59152), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(59152)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_fileshortcut_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(59340)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(59340), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(59340), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(59340)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
