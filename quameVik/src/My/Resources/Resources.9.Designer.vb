Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property media_video_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(39896))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(39896), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(39896), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(39896)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_Tip_down() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40028))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40028), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40028), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40028)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wallpaper_selected_icon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40196))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40196), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40196), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40196)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property summary_btn_3_info() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40376))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40376), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40376), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40376)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_2G_signal_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40544))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40544), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40544), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40544)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_about() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40688))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40688), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40688), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40688)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_about() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40792))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40792), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40792), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40792)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_step2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40888))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40888), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40888), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40888)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_podcast_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41016))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41016), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41016), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41016)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_update_play() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41164))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41164), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41164), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41164)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_repair_ios() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41380))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41380), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41380), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41380)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_foldershortcut_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41556))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41556), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41556), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41556)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_document_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41832))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41832), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41832), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41832)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_icon_ringtone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42008))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42008), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42008), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42008)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_playing() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42156))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42156), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42156), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42156)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ipcc_iPhone_CMCC_Default() As Byte()
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42312))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42312), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42312), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42312)),Global.System.Byte()),Global.System.Byte())
            End Get
        End Property

        Friend ReadOnly Property file_ppt_75() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42468))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42468), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42468), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42468)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_app_small() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42672))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42672), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42672), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42672)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_iphone_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42792))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42792), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42792), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42792)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_plist_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42920))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42920), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42920), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42920)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_ebook() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43276))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43276), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43276), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43276)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_btn_bg_h() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43496))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43496), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43496), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43496)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_pic_wifi() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43640))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43640), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43640), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43640)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_frm_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43872))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43872), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43872), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43872)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
