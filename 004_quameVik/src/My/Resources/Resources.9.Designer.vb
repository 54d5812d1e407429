Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property media_video_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(39832))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(39864), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(39896), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(39928)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_Tip_down() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(39960))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(39994), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40028), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40062)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wallpaper_selected_icon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40096))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40146), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40196), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40246)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property summary_btn_3_info() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40296))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40336), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40376), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40416)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_2G_signal_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40456))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40500), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40544), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40588)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_about() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40632))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40660), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40688), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40716)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_about() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40744))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40768), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40792), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40816)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_step2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40840))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40864), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40888), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40912)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_podcast_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40936))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40976), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41016), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41056)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_update_play() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41096))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41130), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41164), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41198)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_hide() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41232))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41252), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41272), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41292)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_repair_ios() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41312))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41346), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41380), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41414)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_foldershortcut_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41448))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41502), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41556), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41610)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iPhone4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41664))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41686), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41708), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41730)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_document_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41752))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41792), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41832), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41872)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_icon_ringtone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41912))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41960), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42008), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42056)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_playing() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42104))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42130), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42156), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42182)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ipcc_iPhone_CMCC_Default() As Byte()
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42208))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42260), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42312), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42364)),Global.System.Byte()),Global.System.Byte())
            End Get
        End Property

        Friend ReadOnly Property file_ppt_75() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42416))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42442), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42468), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42494)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_news() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42520))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42542), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42564), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42586)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_app_small() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42608))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42640), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42672), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42704)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_iphone_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42736))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42764), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42792), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42820)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_plist_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42848))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42884), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42920), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42956)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_clear_d() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42992))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43020), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43048), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43076)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_app_blank() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43104))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43136), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43168), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43200)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_ebook() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43232))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43254), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43276), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43298)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_txt_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43320))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43346), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43372), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43398)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_btn_bg_h() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43424))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43460), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43496), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43532)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_pic_wifi() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43568))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43604), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43640), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43676)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_clear() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43712))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43736), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43760), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43784)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_frm_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43808))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43840), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43872), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43904)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
