Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property button_clear() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(306958)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(306986), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307014), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307042)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property MusicImport_Triangle_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307070)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307124), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307178), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307232)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ButtonStyle_Green() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307286)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307324), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307362), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307400)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_CydiaLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307438)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307476), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307514), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307552)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FileManage_PlistSave() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307590)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307634), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307678), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307722)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property apps_uninstall() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307766)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307798), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307830), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307862)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FileManage_SelectAll() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307894)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307938), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307982), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308026)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FileManage_PlistSearch() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308070)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308118), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308166), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308214)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_FileSearch() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308262)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308292), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308322), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308352)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property pkg_ipa() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308382)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308400), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308418), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308436)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property mini_player_single() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308454)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308494), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308534), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308574)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property mini_play() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308614)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308636), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308658), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308680)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_VoiceMemo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308702)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308730), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308758), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308786)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property apps_android() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308814)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308842), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308870), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308898)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property d_iPad2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308926)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308944), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308962), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308980)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Toolbar_Albums() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308998)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309030), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309062), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309094)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property icon_repair() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309126)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309152), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309178), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309204)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property music_tab_selected_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309230)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309292), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309354), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309416)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property btn_del() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309478)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309496), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309514), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309532)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property mini_radio() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309550)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309574), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309598), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309622)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property lrc_zoomout() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309646)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309672), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309698), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309724)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property button_prev() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309750)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309776), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309802), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309828)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TreeNode_iTunesU() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309854)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309890), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309926), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309962)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property f_waiting() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309998)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310020), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310042), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310064)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_MyFavorite() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310086)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310116), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310146), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310176)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property music_baseinfo_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310206)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310260), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310314), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310368)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property PkgInstaller_clew() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310422)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310460), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310498), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310536)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property icon_clew() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310574)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310596), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310618), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310640)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property iPhoneApp_uninstall() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310662)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310704), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310746), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310788)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property switch_center_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310830)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310876), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310922), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310968)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property colDownload() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(311014)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(311040), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(311066), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(311092)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property welmero_check2() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(311118)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(311148), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(311178), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(311208)), System.Drawing.Icon)
            End Get
        End Property
        Friend ReadOnly Property FM_CameraLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(311238)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(311278), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(311318), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(311358)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
