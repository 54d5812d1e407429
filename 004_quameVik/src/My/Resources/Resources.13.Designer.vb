Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property icon_warning() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55456)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55484), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(55512), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55540)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_qqvideo_113() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55568)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55604), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(55640), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55676)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_addcontact_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55712)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55748), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(55784), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55820)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_label_descrypt() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55856)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55898), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(55940), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55982)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_cydia_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56024)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56060), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(56096), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56132)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_sub() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56168)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56192), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(56216), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56240)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_icon_gray() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56264)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56294), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(56324), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56354)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_iconmanager_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56384)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56432), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(56480), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56528)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_ignore_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56576)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56604), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(56632), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56660)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_icon_no_app() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56688)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56724), ToResourceValue(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(56760), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56796)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_state() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56832)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56860), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(56888), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56916)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welmero_bg_64() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56944)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56972), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(57000), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57028)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_white() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57056)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57082), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(57108), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57134)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_bulb_off() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57160)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57190), ToResourceValue(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(57220), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57250)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_loop() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57280)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57306), ToResourceValue(CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(57332), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57358)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_fileapp_47() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57384)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57418), ResourceManager.GetObject(StringProtection.StringTable.GetString(57452), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57486)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_video() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57520)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57542), CObj(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(57564), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57586)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_revert_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57608)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57636), CObj(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(57664), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57692)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_stop() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57720)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57750), CObj(ResourceManager.GetObject(StringProtection.StringTable.GetString(57780), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57810)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contact_btn_3_add() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57840)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57878), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(57916), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57954)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_tvshow_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57992)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58030), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(58068), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58106)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_icloud() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58144)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58170), GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(58196), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58222)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_close() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58248)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58270), GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(58292), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58314)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_pause() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58336)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58364), ResourceManager.GetObject(StringProtection.StringTable.GetString(58392), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58420)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_video_100() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58448)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58480), ResourceManager.GetObject(StringProtection.StringTable.GetString(58512), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58544)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_ringmaker_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58576)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58610), CObj(ResourceManager.GetObject(StringProtection.StringTable.GetString(58644), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58678)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iPadmini_w() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58712)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58740), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(58768), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58796)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_3G_signal() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58824)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58856), CObj(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(58888), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58920)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_voice() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58952)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58980), CObj(ResourceManager.GetObject(StringProtection.StringTable.GetString(59008), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(59036)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_audiobook_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(59064)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(59108), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(59152), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(59196)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_fileshortcut_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(59240)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(59290), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(59340), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(59390)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
