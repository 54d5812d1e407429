Imports System

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_question() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_question")) Then
                    resourceDict.Add("icon_question", CType(ResourceManager.GetObject("icon_question", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_question"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_qqweibo() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_qqweibo")) Then
                    resourceDict.Add("icon_qqweibo", ResourceManager.GetObject("icon_qqweibo", resourceCulture))
                End If
                Return CType(resourceDict("icon_qqweibo"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_select() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_select")) Then
                    resourceDict.Add("icon_select", ResourceManager.GetObject("icon_select", resourceCulture))
                End If
                Return CType(resourceDict("icon_select"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_battery() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_battery")) Then
                    resourceDict.Add("icon_battery", CType(ResourceManager.GetObject("icon_battery", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_battery"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_ipad_bottom_H() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_ipad_bottom_H")) Then
                    resourceDict.Add("icon_ipad_bottom_H", ResourceManager.GetObject("icon_ipad_bottom_H", resourceCulture))
                End If
                Return CType(resourceDict("icon_ipad_bottom_H"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property icon_arrow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331974)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331974), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331974), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331974)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_upgrade() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_upgrade")) Then
                    resourceDict.Add("icon_upgrade", ResourceManager.GetObject("icon_upgrade", resourceCulture))
                End If
                Return CType(resourceDict("icon_upgrade"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_folder")) Then
                    resourceDict.Add("icon_folder", ResourceManager.GetObject("icon_folder", resourceCulture))
                End If
                Return CType(resourceDict("icon_folder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cover_ipad_H() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_cover_ipad_H")) Then
                    resourceDict.Add("icon_cover_ipad_H", ResourceManager.GetObject("icon_cover_ipad_H", resourceCulture))
                End If
                Return CType(resourceDict("icon_cover_ipad_H"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_warning() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55512)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55512), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(55512), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55512)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property icon_error() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_error") Then
                    resourceDict.Add("icon_error", ResourceManager.GetObject("icon_error", resourceCulture))
                End If
                Return CType(resourceDict("icon_error"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_ok() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_ok") Then
                    resourceDict.Add("icon_ok", CType(My.Resources.ResourceManager.GetObject("icon_ok", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_ok"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property icon_icloud() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("icon_icloud") = false) Then
                    resourceDict.Add("icon_icloud", ResourceManager.GetObject("icon_icloud", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_icloud"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property icon_bulb_off() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("icon_bulb_off") = false) Then
                    resourceDict.Add("icon_bulb_off", CType(ResourceManager,Global.System.Resources.ResourceManager).GetObject("icon_bulb_off", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_bulb_off"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property icon_plugin() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("icon_plugin") = false) Then
                    resourceDict.Add("icon_plugin", ResourceManager.GetObject("icon_plugin", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_plugin"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property icon_checked() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("icon_checked") = false) Then
                    resourceDict.Add("icon_checked", ResourceManager.GetObject("icon_checked", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_checked"),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_error_14() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_error_14")) Then
                    resourceDict.Add("icon_error_14", CType(Global.My.Resources.ResourceManager.GetObject("icon_error_14", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_error_14"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_triangle_top() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_triangle_top")) Then
                    resourceDict.Add("icon_triangle_top", Global.My.Resources.ResourceManager.GetObject("icon_triangle_top", resourceCulture))
                End If
                Return CType(resourceDict("icon_triangle_top"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_backup() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_backup")) Then
                    resourceDict.Add("icon_backup", ResourceManager.GetObject("icon_backup", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_backup"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_category() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_category")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_category", resourceCulture)
                    resourceDict.Add("icon_category", obj)
                End If
                Return CType(resourceDict.Item("icon_category"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_restore() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_restore")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_restore", resourceCulture)
                    resourceDict.Add("icon_restore", obj)
                End If
                Return CType(resourceDict.Item("icon_restore"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_app_blank() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_app_blank")) Then
                    resourceDict.Add("icon_app_blank", ResourceManager.GetObject("icon_app_blank", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_app_blank"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_clear() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_clear")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_clear", resourceCulture)
                    resourceDict.Add("icon_clear", obj)
                End If
                Return CType(resourceDict.Item("icon_clear"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_clear_d() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_clear_d")) Then
                    resourceDict.Add("icon_clear_d", ResourceManager.GetObject("icon_clear_d", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_clear_d"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cover_ipad_V() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_cover_ipad_V")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_cover_ipad_V", resourceCulture)
                    resourceDict.Add("icon_cover_ipad_V", obj)
                End If
                Return CType(resourceDict.Item("icon_cover_ipad_V"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cover_iphone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_cover_iphone")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_cover_iphone", resourceCulture)
                    resourceDict.Add("icon_cover_iphone", obj)
                End If
                Return CType(resourceDict.Item("icon_cover_iphone"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_cover() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_folder_cover")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_folder_cover", resourceCulture)
                    resourceDict.Add("icon_folder_cover", obj)
                End If
                Return CType(resourceDict.Item("icon_folder_cover"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_iphone_bottom() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_iphone_bottom")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_iphone_bottom", resourceCulture)
                    resourceDict.Add("icon_iphone_bottom", obj)
                End If
                Return CType(resourceDict.Item("icon_iphone_bottom"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_news() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_news")) Then
                    resourceDict.Add("icon_news", ResourceManager.GetObject("icon_news", resourceCulture))
                End If
                Return CType(resourceDict.Item("icon_news"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_shadow_ipad() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_shadow_ipad")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_shadow_ipad", resourceCulture)
                    resourceDict.Add("icon_shadow_ipad", obj)
                End If
                Return CType(resourceDict.Item("icon_shadow_ipad"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_shadow_iphone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_shadow_iphone")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_shadow_iphone", resourceCulture)
                    resourceDict.Add("icon_shadow_iphone", obj)
                End If
                Return CType(resourceDict.Item("icon_shadow_iphone"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_triangle_bottom() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_triangle_bottom")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_triangle_bottom", resourceCulture)
                    resourceDict.Add("icon_triangle_bottom", obj)
                End If
                Return CType(resourceDict.Item("icon_triangle_bottom"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_txt_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_txt_bg")) Then
                    Dim obj As Object = ResourceManager.GetObject("icon_txt_bg", resourceCulture)
                    resourceDict.Add("icon_txt_bg", obj)
                End If
                Return CType(resourceDict.Item("icon_txt_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property icon_bbs() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_bbs") Then
                    resourceDict.Add("icon_bbs",ResourceManager.GetObject("icon_bbs", resourceCulture))
                End If 
                Return CType(resourceDict("icon_bbs"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property MSN_Messenger() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("MSN_Messenger") Then
                    resourceDict.Add("MSN_Messenger",ResourceManager.GetObject("MSN_Messenger", resourceCulture))
                End If 
                Return CType(resourceDict("MSN_Messenger"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property icon_bulb() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_bulb") Then
                    resourceDict.Add("icon_bulb",ResourceManager.GetObject("icon_bulb", resourceCulture))
                End If 
                Return CType(resourceDict("icon_bulb"),System.Drawing.Bitmap)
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
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property icon_folder_drop() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_folder_drop")) Then
                    resourceDict.Add("icon_folder_drop", ResourceManager.GetObject("icon_folder_drop", resourceCulture))
                End If
                Return CType(resourceDict("icon_folder_drop"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property icon_home() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_home")) Then
                    resourceDict.Add("icon_home", ResourceManager.GetObject("icon_home", resourceCulture))
                End If
                Return CType(resourceDict("icon_home"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property icon_battery_wifi() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_battery_wifi")) Then
                    resourceDict.Add("icon_battery_wifi", ResourceManager.GetObject("icon_battery_wifi", resourceCulture))
                End If
                Return CType(resourceDict("icon_battery_wifi"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_sync_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300922)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300922), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300922), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300922)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_sinaweibo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24664)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24664), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24664), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24664)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_wifi_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30624)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30624), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30624), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30624)), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property icon_clew() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310618)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310618), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310618), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310618)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property icon_step1() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("icon_step1") Then
                    resourceDict.Add("icon_step1", CType( ResourceManager.GetObject("icon_step1", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_step1"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property icon_arrow2() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("icon_arrow2") Then
                    resourceDict.Add("icon_arrow2", ResourceManager.GetObject("icon_arrow2", resourceCulture))
                End If
                Return CType(resourceDict("icon_arrow2"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property icon_ipad_bottom_V() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("icon_ipad_bottom_V") Then
                    resourceDict.Add("icon_ipad_bottom_V", CType( ResourceManager.GetObject("icon_ipad_bottom_V", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_ipad_bottom_V"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_sync() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312330))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312330), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312330), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312330)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_weibo() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316590))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316590), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316590), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316590)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_edit() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317418))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317418), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317418), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317418)),System.Drawing.Bitmap)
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
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_del() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_del") Then
                    resourceDict.Add("icon_del", ResourceManager.GetObject("icon_del", resourceCulture))
                End If
                Return CType(resourceDict("icon_del"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_Screen_cover() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_Screen_cover") Then
                    resourceDict.Add("icon_Screen_cover", ResourceManager.GetObject("icon_Screen_cover", resourceCulture))
                End If
                Return CType(resourceDict("icon_Screen_cover"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
