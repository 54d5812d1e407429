Imports StringProtection
Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property f_dgv_Pause() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322698)))) Then
                    resourceDict.Add(StringDecoder.Decode(322698), ResourceManager.GetObject(StringDecoder.Decode(322698), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322698)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property f_Stop() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323542)))) Then
                    resourceDict.Add(StringDecoder.Decode(323542), ResourceManager.GetObject(StringDecoder.Decode(323542), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323542)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_loading_32() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44104)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44104), ResourceManager.GetObject(StringProtection.StringTable.GetString(44104), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44104)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_filenoexist() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46740)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46740), ResourceManager.GetObject(StringProtection.StringTable.GetString(46740), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46740)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting003() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ProgressWaitting003") = False) Then
                    resourceDict.Add("ProgressWaitting003", ResourceManager.GetObject("ProgressWaitting003", resourceCulture))
                End If
                Return CType(resourceDict("ProgressWaitting003"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Download_Music_Icon() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("Download_Music_Icon") = False) Then
                    resourceDict.Add("Download_Music_Icon", ResourceManager.GetObject("Download_Music_Icon", resourceCulture))
                End If
                Return CType(resourceDict("Download_Music_Icon"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting006() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ProgressWaitting006") = False) Then
                    resourceDict.Add("ProgressWaitting006", ResourceManager.GetObject("ProgressWaitting006", resourceCulture))
                End If
                Return CType(resourceDict("ProgressWaitting006"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting005() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ProgressWaitting005") = False) Then
                    resourceDict.Add("ProgressWaitting005", ResourceManager.GetObject("ProgressWaitting005", resourceCulture))
                End If
                Return CType(resourceDict("ProgressWaitting005"), Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dgv_4_play() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_4_play")) Then
                    resourceDict.Add("dgv_4_play", ResourceManager.GetObject("dgv_4_play", resourceCulture))
                End If
                Return CType(resourceDict("dgv_4_play"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gif_loading_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("gif_loading_24")) Then
                    resourceDict.Add("gif_loading_24", ResourceManager.GetObject("gif_loading_24", resourceCulture))
                End If
                Return CType(resourceDict("gif_loading_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property downloadAddress_searching() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330098)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330098), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330098), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330098)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ProgressWaitting002() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330594)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330594), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330594), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330594)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property f_MoveUp() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331366)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331366), New System.Drawing.Bitmap(CType(ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331366), resourceCulture), System.Drawing.Bitmap)))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331366)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property f_ringtoneMaker() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332090)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332090), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332090), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332090)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property download_wallpaper() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332550)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332550), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332550), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332550)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Download_Wallpaper_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332730)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332730), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332730), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332730)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Download_Ringtone_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333326)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333326), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333326), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333326)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_info() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_info")) Then
                    resourceDict.Add("dgv_info", ResourceManager.GetObject("dgv_info", resourceCulture))
                End If
                Return CType(resourceDict("dgv_info"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_33_loading() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_33_loading")) Then
                    resourceDict.Add("dgv_33_loading", ResourceManager.GetObject("dgv_33_loading", resourceCulture))
                End If
                Return CType(resourceDict("dgv_33_loading"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_loading_14() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("gif_loading_14")) Then
                    resourceDict.Add("gif_loading_14", ResourceManager.GetObject("gif_loading_14", resourceCulture))
                End If
                Return CType(resourceDict("gif_loading_14"), System.Drawing.Bitmap)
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

        Friend ReadOnly Property Download_Video_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Download_Video_Icon") Then
                    resourceDict.Add("Download_Video_Icon", ResourceManager.GetObject("Download_Video_Icon", resourceCulture))
                End If
                Return CType(resourceDict("Download_Video_Icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_video() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("download_video") Then
                    resourceDict.Add("download_video", ResourceManager.GetObject("download_video", resourceCulture))
                End If
                Return CType(resourceDict("download_video"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property download_icon_wallpaper() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63812)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63812), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63812), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63812)),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_btn_Down() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_btn_Down") = false) Then
                    resourceDict.Add("Download_btn_Down", CType(ResourceManager,Global.System.Resources.ResourceManager).GetObject("Download_btn_Down", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_btn_Down"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_btn_Hove() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_btn_Hove") = false) Then
                    resourceDict.Add("Download_btn_Hove", ResourceManager.GetObject("Download_btn_Hove", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_btn_Hove"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_btn_Normal() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_btn_Normal") = false) Then
                    resourceDict.Add("Download_btn_Normal", ResourceManager.GetObject("Download_btn_Normal", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_btn_Normal"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Music_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Music_Icon_2") = false) Then
                    resourceDict.Add("Download_Music_Icon_2", ResourceManager.GetObject("Download_Music_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Music_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Ringtone_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Ringtone_Icon_2") = false) Then
                    resourceDict.Add("Download_Ringtone_Icon_2", ResourceManager.GetObject("Download_Ringtone_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Ringtone_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Soft_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Soft_Icon_2") = false) Then
                    resourceDict.Add("Download_Soft_Icon_2", ResourceManager.GetObject("Download_Soft_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Soft_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Video_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Video_Icon_2") = false) Then
                    resourceDict.Add("Download_Video_Icon_2", ResourceManager.GetObject("Download_Video_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Video_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Download_Wallpaper_Icon_2() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("Download_Wallpaper_Icon_2") = false) Then
                    resourceDict.Add("Download_Wallpaper_Icon_2", ResourceManager.GetObject("Download_Wallpaper_Icon_2", resourceCulture))
                End If
                Return CType(resourceDict.Item("Download_Wallpaper_Icon_2"),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property dgv_4_delete() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_4_delete")) Then
                    resourceDict.Add("dgv_4_delete", Global.My.Resources.ResourceManager.GetObject("dgv_4_delete", resourceCulture))
                End If
                Return CType(resourceDict("dgv_4_delete"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_software_40() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("download_software_40")) Then
                    resourceDict.Add("download_software_40", ResourceManager.GetObject("download_software_40", resourceCulture))
                End If
                Return CType(resourceDict.Item("download_software_40"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ProgressWaitting007() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("ProgressWaitting007") Then
                    resourceDict.Add("ProgressWaitting007",ResourceManager.GetObject("ProgressWaitting007", resourceCulture))
                End If 
                Return CType(resourceDict("ProgressWaitting007"),System.Drawing.Bitmap)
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

        Friend ReadOnly Property ProgressWaitting010() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("ProgressWaitting010"))) Then
                    My.Resources.resourceDict.Add("ProgressWaitting010", My.Resources.ResourceManager.GetObject("ProgressWaitting010", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("ProgressWaitting010"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting009() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("ProgressWaitting009"))) Then
                    My.Resources.resourceDict.Add("ProgressWaitting009", CType(Global.My.Resources.Resources.ResourceManager.GetObject("ProgressWaitting009", Global.My.Resources.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("ProgressWaitting009"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property f_dgv_Fail() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("f_dgv_Fail"))) Then
                    My.Resources.resourceDict.Add("f_dgv_Fail", CType(My.Resources.ResourceManager.GetObject("f_dgv_Fail", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("f_dgv_Fail"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting008() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("ProgressWaitting008"))) Then
                    My.Resources.resourceDict.Add("ProgressWaitting008", CType(My.Resources.ResourceManager.GetObject("ProgressWaitting008", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("ProgressWaitting008"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_del() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("f_del") Then
                    resourceDict.Add("f_del", Global.My.Resources.Resources.ResourceManager.GetObject("f_del", resourceCulture))
                End If
                Return CType(resourceDict("f_del"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property loading() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("loading") Then
                    resourceDict.Add("loading", ResourceManager.GetObject("loading", resourceCulture))
                End If
                Return CType(resourceDict("loading"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ProgressWaitting004() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("ProgressWaitting004") Then
                    resourceDict.Add("ProgressWaitting004", Global.My.Resources.Resources.ResourceManager.GetObject("ProgressWaitting004", resourceCulture))
                End If
                Return CType(resourceDict("ProgressWaitting004"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property download_software_32() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("download_software_32") Then
                    resourceDict.Add("download_software_32", ResourceManager.GetObject("download_software_32", resourceCulture))
                End If
                Return CType(resourceDict("download_software_32"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property dgv_waiting() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_waiting")) Then
                    resourceDict.Add("dgv_waiting", ResourceManager.GetObject("dgv_waiting", resourceCulture))
                End If
                Return CType(resourceDict("dgv_waiting"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property dgv_uncrakedwepay() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_uncrakedwepay")) Then
                    resourceDict.Add("dgv_uncrakedwepay", ResourceManager.GetObject("dgv_uncrakedwepay", resourceCulture))
                End If
                Return CType(resourceDict("dgv_uncrakedwepay"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property f_dgv_Download() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299822)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299822), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299822), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299822)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property f_MoveDown() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300542)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300542), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300542), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300542)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property f_Lost() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301254)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301254), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301254), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301254)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Download_Soft_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(302526)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(302526), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302526), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302526)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_icon_music() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25716)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25716), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25716), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25716)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_4_download_start() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26216)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26216), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26216), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26216)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_Install() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("f_Install") Then
                    resourceDict.Add("f_Install", ResourceManager.GetObject("f_Install", resourceCulture))
                End If
                Return CType(resourceDict("f_Install"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_Start() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("f_Start") Then
                    resourceDict.Add("f_Start", ResourceManager.GetObject("f_Start", resourceCulture))
                End If
                Return CType(resourceDict("f_Start"), System.Drawing.Bitmap)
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

        Friend ReadOnly Property dgv_update() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30520)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30520), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30520), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30520)), Global.System.Drawing.Bitmap)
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

        Friend ReadOnly Property dgv_uncraked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31448)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31448), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31448), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31448)), Global.System.Drawing.Bitmap)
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
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property dgv_4_edit() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("dgv_4_edit") Then
                    resourceDict.Add("dgv_4_edit", CType( ResourceManager.GetObject("dgv_4_edit", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("dgv_4_edit"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Download_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313130))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313130), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313130), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313130)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_completed() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313234))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313234), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313234), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313234)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property oneKeyInstall_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313638))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313638), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313638), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313638)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ProgressWaitting001() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314610))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314610), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314610), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314610)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_open() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315262))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315262), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315262), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315262)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dgv_4_stop() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_4_stop")) Then
                    resourceDict.Add("dgv_4_stop", ResourceManager.GetObject("dgv_4_stop", resourceCulture))
                End If
                Return CType(resourceDict("dgv_4_stop"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_music() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315950))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315950), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315950), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315950)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property f_ButtonBg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316334))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316334), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316334), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316334)),System.Drawing.Bitmap)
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
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dgv_craked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("dgv_craked") Then
                    resourceDict.Add("dgv_craked", ResourceManager.GetObject("dgv_craked", resourceCulture))
                End If
                Return CType(resourceDict("dgv_craked"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property download_downloading() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("download_downloading") Then
                    resourceDict.Add("download_downloading", ResourceManager.GetObject("download_downloading", resourceCulture))
                End If
                Return CType(resourceDict("download_downloading"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
