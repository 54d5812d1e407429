Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property button_clear() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307014)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307014), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307014), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307014)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property MusicImport_Triangle_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307178)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307178), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307178), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307178)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ButtonStyle_Green() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307362)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307362), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307362), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307362)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_CydiaLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307514)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307514), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307514), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307514)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FileManage_PlistSave() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307678)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307678), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307678), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307678)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property apps_uninstall() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307830)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307830), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307830), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307830)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FileManage_SelectAll() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307982)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307982), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307982), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307982)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FileManage_PlistSearch() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308166)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308166), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308166), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308166)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_FileSearch() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308322)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308322), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308322), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308322)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property pkg_ipa() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308418)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308418), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308418), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308418)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property mini_player_single() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308534)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308534), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308534), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308534)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property mini_play() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308658)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308658), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308658), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308658)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_VoiceMemo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308758)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308758), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308758), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308758)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property apps_android() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308870)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308870), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308870), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308870)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Toolbar_Albums() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309062)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309062), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309062), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309062)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property icon_repair() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309178)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309178), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309178), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309178)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property music_tab_selected_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309354)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309354), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309354), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309354)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property btn_del() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309514)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309514), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309514), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309514)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property mini_radio() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309598)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309598), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309598), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309598)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property lrc_zoomout() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309698)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309698), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309698), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309698)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property button_prev() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309802)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309802), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309802), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309802)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TreeNode_iTunesU() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309926)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309926), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309926), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309926)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property f_waiting() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310042)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310042), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310042), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310042)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_MyFavorite() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310146)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310146), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310146), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310146)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property music_baseinfo_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310314)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310314), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310314), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310314)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property PkgInstaller_clew() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310498)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310498), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310498), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310498)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property icon_clew() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310618)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310618), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310618), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310618)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property iPhoneApp_uninstall() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310746)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310746), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310746), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310746)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property switch_center_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310922)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310922), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310922), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310922)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property colDownload() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(311066)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(311066), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(311066), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(311066)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property welmero_check2() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(311178)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(311178), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(311178), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(311178)), System.Drawing.Icon)
            End Get
        End Property
        Friend ReadOnly Property FM_CameraLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(311318)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(311318), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(311318), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(311318)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
