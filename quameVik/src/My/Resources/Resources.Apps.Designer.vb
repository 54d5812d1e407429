Imports StringProtection
Imports System

Namespace My.Resources

    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    Partial Friend Module Resources

        Friend ReadOnly Property pkg_pxl() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320146)))) Then
                    resourceDict.Add(StringDecoder.Decode(320146), ResourceManager.GetObject(StringDecoder.Decode(320146), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320146)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhoneApp_update() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321574)))) Then
                    resourceDict.Add(StringDecoder.Decode(321574), ResourceManager.GetObject(StringDecoder.Decode(321574), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321574)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_notice() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321826)))) Then
                    resourceDict.Add(StringDecoder.Decode(321826), ResourceManager.GetObject(StringDecoder.Decode(321826), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321826)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_slide_active_bg() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322434)))) Then
                    resourceDict.Add(StringDecoder.Decode(322434), ResourceManager.GetObject(StringDecoder.Decode(322434), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322434)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_btn_4_showmore() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46888)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46888), ResourceManager.GetObject(StringProtection.StringTable.GetString(46888), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46888)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_install_background() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("app_install_background") = False) Then
                    resourceDict.Add("app_install_background", ResourceManager.GetObject("app_install_background", resourceCulture))
                End If
                Return CType(resourceDict("app_install_background"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_searching() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_searching") = False) Then
                    resourceDict.Add("apps_searching", ResourceManager.GetObject("apps_searching", resourceCulture))
                End If
                Return CType(resourceDict("apps_searching"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_search() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_search") = False) Then
                    resourceDict.Add("apps_search", ResourceManager.GetObject("apps_search", resourceCulture))
                End If
                Return CType(resourceDict("apps_search"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_advance_backup() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_advance_backup") = False) Then
                    resourceDict.Add("apps_advance_backup", ResourceManager.GetObject("apps_advance_backup", resourceCulture))
                End If
                Return CType(resourceDict("apps_advance_backup"), Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property apps_update() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329018)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329018), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329018), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329018)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property app_slide_hover_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331246)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331246), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331246), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331246)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property apps_instroduce() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331674)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331674), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331674), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331674)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property webclip_step2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("webclip_step2")) Then
                    resourceDict.Add("webclip_step2", ResourceManager.GetObject("webclip_step2", resourceCulture))
                End If
                Return CType(resourceDict("webclip_step2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_product_iPad() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_product_iPad")) Then
                    resourceDict.Add("app_product_iPad", ResourceManager.GetObject("app_product_iPad", resourceCulture))
                End If
                Return CType(resourceDict("app_product_iPad"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_tui_bg() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_tui_bg") = false) Then
                    resourceDict.Add("apps_tui_bg", ResourceManager.GetObject("apps_tui_bg", resourceCulture))
                End If
                Return CType(resourceDict("apps_tui_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_tui_install() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_tui_install") = false) Then
                    resourceDict.Add("apps_tui_install", ResourceManager.GetObject("apps_tui_install", resourceCulture))
                End If
                Return CType(resourceDict("apps_tui_install"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_tui_logo() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_tui_logo") = false) Then
                    resourceDict.Add("apps_tui_logo", My.Resources.ResourceManager.GetObject("apps_tui_logo", resourceCulture))
                End If
                Return CType(resourceDict("apps_tui_logo"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_tui_recommend() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_tui_recommend") = false) Then
                    resourceDict.Add("apps_tui_recommend", My.Resources.ResourceManager.GetObject("apps_tui_recommend", resourceCulture))
                End If
                Return CType(resourceDict("apps_tui_recommend"),System.Drawing.Bitmap)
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

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property webclip_step1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60652)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60652), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60652), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60652)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property app_icon_57_white() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61780)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61780), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61780), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61780)),System.Drawing.Bitmap)

            End Get
        End Property
        
        Friend ReadOnly Property app_info() As String
            Get
                If Not (resourceDict.ContainsKey("app_info")) Then
                    resourceDict.Add("app_info", Global.My.Resources.ResourceManager.GetObject("app_info", resourceCulture))
                End If
                Return CType(resourceDict("app_info"),String)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property apple_application() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("apple_application") Then
                    resourceDict.Add("apple_application",ResourceManager.GetObject("apple_application", resourceCulture))
                End If 
                Return CType(resourceDict("apple_application"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property apps_introduce() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("apps_introduce") Then
                    resourceDict.Add("apps_introduce",ResourceManager.GetObject("apps_introduce", resourceCulture))
                End If 
                Return CType(resourceDict("apps_introduce"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_drop_bg_h() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11124)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11124), ResourceManager.GetObject(StringVault.Decoder.GetString(11124), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11124)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_progress_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11996)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11996), ResourceManager.GetObject(StringVault.Decoder.GetString(11996), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11996)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_icon_noapp() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13640)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13640), GetResourceObject(ResourceManager, StringVault.Decoder.GetString(13640), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13640)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_icon_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13900)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13900), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(13900), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13900)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_drop_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14140)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14140), ResourceManager.GetObject(StringVault.Decoder.GetString(14140), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14140)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property down_price() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("down_price"))) Then
                    My.Resources.resourceDict.Add("down_price", My.Resources.ResourceManager.GetObject("down_price", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("down_price"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property authority_user() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("authority_user"))) Then
                    My.Resources.resourceDict.Add("authority_user", My.Resources.ResourceManager.GetObject("authority_user", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("authority_user"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property app_btn_4_open() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("app_btn_4_open")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("app_btn_4_open", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("app_btn_4_open", tmp)
                End If
                Return CType(My.Resources.resourceDict("app_btn_4_open"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property app_pxl_uninstall() As String
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("app_pxl_uninstall")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("app_pxl_uninstall", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("app_pxl_uninstall", tmp)
                End If
                Return CStr(My.Resources.resourceDict("app_pxl_uninstall"))
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property app_icon_white() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_icon_white")) Then
                    resourceDict.Add("app_icon_white", ResourceManager.GetObject("app_icon_white", resourceCulture))
                End If
                Return CType(resourceDict("app_icon_white"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property app_progress_value() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_progress_value")) Then
                    resourceDict.Add("app_progress_value", ResourceManager.GetObject("app_progress_value", resourceCulture))
                End If
                Return CType(resourceDict("app_progress_value"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property apps_installous() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298250)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298250), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298250), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298250)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property apps_nav_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300178)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300178), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300178), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300178)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property apps_notice_mark() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301566)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301566), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301566), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301566)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_product_iPhone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25096)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25096), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25096), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25096)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_ascend_arrow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25344)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25344), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25344), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25344)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property app_uninstall() As String
            Get
                If Not resourceDict.ContainsKey("app_uninstall") Then
                    resourceDict.Add("app_uninstall", ResourceManager.GetObject("app_uninstall", resourceCulture))
                End If
                Return CType(resourceDict("app_uninstall"), String)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property authority_icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("authority_icon") Then
                    resourceDict.Add("authority_icon", ResourceManager.GetObject("authority_icon", resourceCulture))
                End If
                Return CType(resourceDict("authority_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_progress_Background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("apps_progress_Background") Then
                    resourceDict.Add("apps_progress_Background", ResourceManager.GetObject("apps_progress_Background", resourceCulture))
                End If
                Return CType(resourceDict("apps_progress_Background"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_backup() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("apps_backup") Then
                    resourceDict.Add("apps_backup", ResourceManager.GetObject("apps_backup", resourceCulture))
                End If
                Return CType(resourceDict("apps_backup"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_pic_importFiles() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(27652)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(27652), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(27652), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(27652)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_btn_4_ignore() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28088)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28088), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28088), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28088)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_pic_imporFolder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28700)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28700), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28700), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28700)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_pic_importitunes() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30768)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30768), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30768), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30768)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_btn_2_more() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31064)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31064), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31064), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31064)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_product_all() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31324)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31324), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31324), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31324)), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property pkg_ipa() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308418)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308418), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308418), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308418)), System.Drawing.Bitmap)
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
        Friend ReadOnly Property PkgInstaller_clew() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310498)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310498), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310498), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310498)), System.Drawing.Bitmap)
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
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property app_icon_default() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("app_icon_default") Then
                    resourceDict.Add("app_icon_default", ResourceManager.GetObject("app_icon_default", resourceCulture))
                End If
                Return CType(resourceDict("app_icon_default"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property iPhoneApp_install() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313002))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313002), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313002), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313002)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property app_descend_arrow() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_descend_arrow")) Then
                    resourceDict.Add("app_descend_arrow", ResourceManager.GetObject("app_descend_arrow", resourceCulture))
                End If
                Return CType(resourceDict("app_descend_arrow"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property app_cell_fail() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("app_cell_fail")) Then
                    resourceDict.Add("app_cell_fail", Global.My.Resources.Resources.ResourceManager.GetObject("app_cell_fail", resourceCulture))
                End If
                Return CType(resourceDict("app_cell_fail"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_progress_Value() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317290))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317290), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317290), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317290)),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
