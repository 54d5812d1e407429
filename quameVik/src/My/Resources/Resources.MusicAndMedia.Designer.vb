Imports StringProtection
Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property lrc_play() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320574)))) Then
                    resourceDict.Add(StringDecoder.Decode(320574), ResourceManager.GetObject(StringDecoder.Decode(320574), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320574)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_zoomin() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320950)))) Then
                    resourceDict.Add(StringDecoder.Decode(320950), ResourceManager.GetObject(StringDecoder.Decode(320950), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320950)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MusicImport_RemoveFolder() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321982)))) Then
                    resourceDict.Add(StringDecoder.Decode(321982), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(321982), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321982)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contact_btn_hover() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44660)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44660), ResourceManager.GetObject(StringProtection.StringTable.GetString(44660), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44660)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_pic_installibook() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45576)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45576), ResourceManager.GetObject(StringProtection.StringTable.GetString(45576), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45576)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_stop() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("lrc_stop") = False) Then
                    resourceDict.Add("lrc_stop", ResourceManager.GetObject("lrc_stop", resourceCulture))
                End If
                Return CType(resourceDict("lrc_stop"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_baseinfo_Selected_background() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("music_baseinfo_Selected_background") = False) Then
                    resourceDict.Add("music_baseinfo_Selected_background", ResourceManager.GetObject("music_baseinfo_Selected_background", resourceCulture))
                End If
                Return CType(resourceDict("music_baseinfo_Selected_background"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_dynamicinfo_checked_png() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("music_dynamicinfo_checked_png") = False) Then
                    resourceDict.Add("music_dynamicinfo_checked_png", ResourceManager.GetObject("music_dynamicinfo_checked_png", resourceCulture))
                End If
                Return CType(resourceDict("music_dynamicinfo_checked_png"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_previous() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("lrc_previous") = False) Then
                    resourceDict.Add("lrc_previous", ResourceManager.GetObject("lrc_previous", resourceCulture))
                End If
                Return CType(resourceDict("lrc_previous"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_close() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("lrc_close") = False) Then
                    resourceDict.Add("lrc_close", ResourceManager.GetObject("lrc_close", resourceCulture))
                End If
                Return CType(resourceDict("lrc_close"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property colLrc() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("colLrc") = False) Then
                    resourceDict.Add("colLrc", ResourceManager.GetObject("colLrc", resourceCulture))
                End If
                Return CType(resourceDict("colLrc"), Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property player_voice_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_voice_bg")) Then
                    resourceDict.Add("player_voice_bg", CType(ResourceManager.GetObject("player_voice_bg", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("player_voice_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property musicinfo_Lyrics_Checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329494)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329494), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329494), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329494)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property song_lyric_IOS() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329662)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329662), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329662), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329662)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property musicinfo_Introduce_UnChecked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330802)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330802), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330802), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330802)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property mini_player_order() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331002)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331002), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331002), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331002)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property localwallpaper_icon_big() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333874)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333874), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333874), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333874)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_single() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_single")) Then
                    resourceDict.Add("player_single", ResourceManager.GetObject("player_single", resourceCulture))
                End If
                Return CType(resourceDict("player_single"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_prev() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_prev")) Then
                    resourceDict.Add("player_prev", ResourceManager.GetObject("player_prev", resourceCulture))
                End If
                Return CType(resourceDict("player_prev"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wallpaper_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("wallpaper_bg")) Then
                    resourceDict.Add("wallpaper_bg", ResourceManager.GetObject("wallpaper_bg", resourceCulture))
                End If
                Return CType(resourceDict("wallpaper_bg"), System.Drawing.Bitmap)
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

        Friend ReadOnly Property contact_btn_3_add() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57916)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57916), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(57916), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57916)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property player_voice() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(59008)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(59008), CObj(ResourceManager.GetObject(StringProtection.StringTable.GetString(59008), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(59008)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property localvideo_icon_nullalbum() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("localvideo_icon_nullalbum") Then
                    resourceDict.Add("localvideo_icon_nullalbum", ResourceManager.GetObject("localvideo_icon_nullalbum", resourceCulture))
                End If
                Return CType(resourceDict("localvideo_icon_nullalbum"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property localvideo_icon_mousehover() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("localvideo_icon_mousehover") Then
                    resourceDict.Add("localvideo_icon_mousehover", ResourceManager.GetObject("localvideo_icon_mousehover", resourceCulture))
                End If
                Return CType(resourceDict("localvideo_icon_mousehover"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property localvideo_icon_mouseleave() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("localvideo_icon_mouseleave") Then
                    resourceDict.Add("localvideo_icon_mouseleave", CType(My.Resources.ResourceManager.GetObject("localvideo_icon_mouseleave", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("localvideo_icon_mouseleave"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property localvideo_icon_big() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("localvideo_icon_big") Then
                    resourceDict.Add("localvideo_icon_big", ResourceManager.GetObject("localvideo_icon_big", resourceCulture))
                End If
                Return CType(resourceDict("localvideo_icon_big"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property visitingcard_icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("visitingcard_icon") Then
                    resourceDict.Add("visitingcard_icon", ResourceManager.GetObject("visitingcard_icon", resourceCulture))
                End If
                Return CType(resourceDict("visitingcard_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property player_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61524)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61524), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61524), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61524)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property contact_btn_3_del() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62972)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62972), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62972), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62972)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property song_playing_unselected() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("song_playing_unselected") Then
                    resourceDict.Add("song_playing_unselected",ResourceManager.GetObject("song_playing_unselected", resourceCulture))
                End If 
                Return CType(resourceDict("song_playing_unselected"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property lrc_btn_hove() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_btn_hove") Then
                    resourceDict.Add("lrc_btn_hove",ResourceManager.GetObject("lrc_btn_hove", resourceCulture))
                End If 
                Return CType(resourceDict("lrc_btn_hove"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property colLrc2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("colLrc2") Then
                    resourceDict.Add("colLrc2",ResourceManager.GetObject("colLrc2", resourceCulture))
                End If 
                Return CType(resourceDict("colLrc2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property basemusicinfo_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("basemusicinfo_bg") Then
                    resourceDict.Add("basemusicinfo_bg",ResourceManager.GetObject("basemusicinfo_bg", resourceCulture))
                End If 
                Return CType(resourceDict("basemusicinfo_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property mini_previous() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("mini_previous") Then
                    resourceDict.Add("mini_previous",ResourceManager.GetObject("mini_previous", resourceCulture))
                End If 
                Return CType(resourceDict("mini_previous"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property lrc_fix() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_fix") Then
                    resourceDict.Add("lrc_fix",ResourceManager.GetObject("lrc_fix", resourceCulture))
                End If 
                Return CType(resourceDict("lrc_fix"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property lrc_fixed() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_fixed") Then
                    resourceDict.Add("lrc_fixed",ResourceManager.GetObject("lrc_fixed", resourceCulture))
                End If 
                Return CType(resourceDict("lrc_fixed"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property music_baseinfo_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("music_baseinfo_checked") Then
                    resourceDict.Add("music_baseinfo_checked",ResourceManager.GetObject("music_baseinfo_checked", resourceCulture))
                End If 
                Return CType(resourceDict("music_baseinfo_checked"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property mini_download() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("mini_download") Then
                    resourceDict.Add("mini_download",ResourceManager.GetObject("mini_download", resourceCulture))
                End If 
                Return CType(resourceDict("mini_download"),System.Drawing.Bitmap)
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
        Friend ReadOnly Property photo_pic_importwallpaper() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(15084)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(15084), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(15084), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(15084)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_vol() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("player_vol"))) Then
                    My.Resources.resourceDict.Add("player_vol", My.Resources.ResourceManager.GetObject("player_vol", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("player_vol"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_baseinfo_blank() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("music_baseinfo_blank"))) Then
                    My.Resources.resourceDict.Add("music_baseinfo_blank", My.Resources.ResourceManager.GetObject("music_baseinfo_blank", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("music_baseinfo_blank"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_btn_leave() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("lrc_btn_leave"))) Then
                    My.Resources.resourceDict.Add("lrc_btn_leave", My.Resources.ResourceManager.GetObject("lrc_btn_leave", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("lrc_btn_leave"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_baseinfo_background2() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("music_baseinfo_background2"))) Then
                    My.Resources.resourceDict.Add("music_baseinfo_background2", CType(My.Resources.ResourceManager.GetObject("music_baseinfo_background2", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("music_baseinfo_background2"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_color() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("lrc_color"))) Then
                    My.Resources.resourceDict.Add("lrc_color", CType(My.Resources.ResourceManager.GetObject("lrc_color", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("lrc_color"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MusicImport_Folder() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("MusicImport_Folder"))) Then
                    My.Resources.resourceDict.Add("MusicImport_Folder", My.Resources.ResourceManager.GetObject("MusicImport_Folder", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("MusicImport_Folder"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property media_default_album() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("media_default_album")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("media_default_album", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("media_default_album", tmp)
                End If
                Return CType(My.Resources.resourceDict("media_default_album"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contact_btn_down() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("contact_btn_down")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("contact_btn_down", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("contact_btn_down", tmp)
                End If
                Return CType(My.Resources.resourceDict("contact_btn_down"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_btn_minimize() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("mini_btn_minimize") Then
                    resourceDict.Add("mini_btn_minimize", ResourceManager.GetObject("mini_btn_minimize", resourceCulture))
                End If
                Return CType(resourceDict("mini_btn_minimize"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property lrc_setup() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_setup") Then
                    resourceDict.Add("lrc_setup", Global.My.Resources.Resources.ResourceManager.GetObject("lrc_setup", resourceCulture))
                End If
                Return CType(resourceDict("lrc_setup"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property lrc_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("lrc_bg") Then
                    resourceDict.Add("lrc_bg", ResourceManager.GetObject("lrc_bg", resourceCulture))
                End If
                Return CType(resourceDict("lrc_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property colAdd() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("colAdd") Then
                    resourceDict.Add("colAdd", Global.My.Resources.Resources.ResourceManager.GetObject("colAdd", resourceCulture))
                End If
                Return CType(resourceDict("colAdd"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property basicmusic_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("basicmusic_background") Then
                    resourceDict.Add("basicmusic_background", ResourceManager.GetObject("basicmusic_background", resourceCulture))
                End If
                Return CType(resourceDict("basicmusic_background"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property player_random() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_random")) Then
                    resourceDict.Add("player_random", ResourceManager.GetObject("player_random", resourceCulture))
                End If
                Return CType(resourceDict("player_random"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property mini_player_loop() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298718)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298718), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298718), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298718)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property music_expand_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298986)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298986), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298986), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298986)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property mini_btn_close() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299326)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299326), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299326), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299326)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property lrc_btn_down() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300798)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300798), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300798), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300798)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property musicinfo_Introduce_Checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301106)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301106), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301106), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301106)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_ibook_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24952)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24952), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24952), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24952)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_expand_unselect() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("music_expand_unselect") Then
                    resourceDict.Add("music_expand_unselect", ResourceManager.GetObject("music_expand_unselect", resourceCulture))
                End If
                Return CType(resourceDict("music_expand_unselect"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_collapse_uncheck() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("music_collapse_uncheck") Then
                    resourceDict.Add("music_collapse_uncheck", ResourceManager.GetObject("music_collapse_uncheck", resourceCulture))
                End If
                Return CType(resourceDict("music_collapse_uncheck"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property musicinfo_Lyrics_UnChecked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("musicinfo_Lyrics_UnChecked") Then
                    resourceDict.Add("musicinfo_Lyrics_UnChecked", ResourceManager.GetObject("musicinfo_Lyrics-UnChecked", resourceCulture))
                End If
                Return CType(resourceDict("musicinfo_Lyrics_UnChecked"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property player_progress_dot1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("player_progress_dot1") Then
                    resourceDict.Add("player_progress_dot1", ResourceManager.GetObject("player_progress_dot1", resourceCulture))
                End If
                Return CType(resourceDict("player_progress_dot1"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("mini_bg") Then
                    resourceDict.Add("mini_bg", ResourceManager.GetObject("mini-bg", resourceCulture))
                End If
                Return CType(resourceDict("mini_bg"), System.Drawing.Bitmap)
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

        Friend ReadOnly Property player_time_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29088)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29088), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29088), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29088)), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property MusicImport_Triangle_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307178)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307178), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307178), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307178)), System.Drawing.Bitmap)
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
        Friend ReadOnly Property music_tab_selected_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309354)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309354), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309354), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309354)), System.Drawing.Bitmap)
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
        Friend ReadOnly Property music_baseinfo_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310314)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310314), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310314), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310314)), System.Drawing.Bitmap)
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
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property contact_default() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("contact_default") Then
                    resourceDict.Add("contact_default", ResourceManager.GetObject("contact_default", resourceCulture))
                End If
                Return CType(resourceDict("contact_default"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property song_has_albumPicture() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312194))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312194), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312194), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312194)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_stop() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312418))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312418), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312418), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312418)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_btn_normal() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312706))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312706), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312706), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312706)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property localringtone_icon_big() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313382))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313382), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313382), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313382)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_next() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313522))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313522), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313522), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313522)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_baseinfo_top_background() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314234))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314234), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314234), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314234)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_baseinfo_UnSelected_background() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315078))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315078), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315078), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315078)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property lrc_next() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315558))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315558), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315558), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315558)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property media_ibook_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("media_ibook_24")) Then
                    resourceDict.Add("media_ibook_24", ResourceManager.GetObject("media_ibook_24", resourceCulture))
                End If
                Return CType(resourceDict("media_ibook_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wallpaper_default_iphone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("wallpaper_default_iphone")) Then
                    resourceDict.Add("wallpaper_default_iphone", CType(Global.My.Resources.Resources.ResourceManager.GetObject("wallpaper_default_iphone", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("wallpaper_default_iphone"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property player_play() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("player_play")) Then
                    resourceDict.Add("player_play", ResourceManager.GetObject("player_play", resourceCulture))
                End If
                Return CType(resourceDict("player_play"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wallpaper_default_ipad() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("wallpaper_default_ipad")) Then
                    resourceDict.Add("wallpaper_default_ipad", ResourceManager.GetObject("wallpaper_default_ipad", resourceCulture))
                End If
                Return CType(resourceDict("wallpaper_default_ipad"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_split() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316242))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316242), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316242), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316242)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mini_player_random() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316830))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316830), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316830), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316830)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_collapse_check() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317550))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317550), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317550), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317550)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property song_playing() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317798))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317798), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317798), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317798)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property song_lyric_LRC() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318726))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318726), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318726), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318726)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MusicImport_BigFolder() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319138))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319138), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319138), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319138)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property colPlay() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319594))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319594), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319594), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319594)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_video_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(39896))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(39896), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(39896), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(39896)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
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
    End Module
End Namespace
