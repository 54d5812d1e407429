Imports StringProtection
Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property welmero_icon_16() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321710)))) Then
                    resourceDict.Add(StringDecoder.Decode(321710), ResourceManager.GetObject(StringDecoder.Decode(321710), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321710)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_icon_link() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47044)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47044), ResourceManager.GetObject(StringProtection.StringTable.GetString(47044), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47044)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property quameVik() As System.Drawing.Icon
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47516)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47516), ResourceManager.GetObject(StringProtection.StringTable.GetString(47516), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47516)), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_new_wifi() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_new_wifi")) Then
                    resourceDict.Add("welcome_new_wifi", ResourceManager.GetObject("welcome_new_wifi", resourceCulture))
                End If
                Return CType(resourceDict("welcome_new_wifi"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property splash_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("splash_bg")) Then
                    resourceDict.Add("splash_bg", ResourceManager.GetObject("splash_bg", resourceCulture))
                End If
                Return CType(resourceDict("splash_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("logo")) Then
                    resourceDict.Add("logo", ResourceManager.GetObject("logo", resourceCulture))
                End If
                Return CType(resourceDict("logo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_out() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("login_out")) Then
                    resourceDict.Add("login_out", CType(ResourceManager.GetObject("login_out", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("login_out"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property splash_bg_cn() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("splash_bg_cn")) Then
                    resourceDict.Add("splash_bg_cn", ResourceManager.GetObject("splash_bg_cn", resourceCulture))
                End If
                Return CType(resourceDict("splash_bg_cn"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_icon_iphone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_icon_iphone")) Then
                    resourceDict.Add("welcome_icon_iphone", ResourceManager.GetObject("welcome_icon_iphone", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_iphone"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_icon_arrow() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_icon_arrow")) Then
                    resourceDict.Add("welcome_icon_arrow", ResourceManager.GetObject("welcome_icon_arrow", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_arrow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welmero_bg_128() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welmero_bg_128")) Then
                    resourceDict.Add("welmero_bg_128", ResourceManager.GetObject("welmero_bg_128", resourceCulture))
                End If
                Return CType(resourceDict("welmero_bg_128"), System.Drawing.Bitmap)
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

        Friend ReadOnly Property bg_message() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("bg_message") Then
                    resourceDict.Add("bg_message", ResourceManager.GetObject("bg_message", resourceCulture))
                End If
                Return CType(resourceDict("bg_message"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property login_upgrade() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59924)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59924), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59924), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59924)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 welcome_htm_error 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property welcome_htm_error() As String
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60204)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60204), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60204), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60204)),String)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_pic_usb() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61636)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61636), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61636), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61636)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_new_usb() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63228)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63228), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63228), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63228)),System.Drawing.Bitmap)

            End Get
        End Property
        
        Friend ReadOnly Property login_down_price() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("login_down_price")) Then
                    resourceDict.Add("login_down_price", Global.My.Resources.ResourceManager.GetObject("login_down_price", resourceCulture))
                End If
                Return CType(resourceDict("login_down_price"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property welcome_icon_usb_conn() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_icon_usb_conn")) Then
                    resourceDict.Add("welcome_icon_usb_conn", Global.My.Resources.ResourceManager.GetObject("welcome_icon_usb_conn", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_usb_conn"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property welmero_upgrade_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welmero_upgrade_bg")) Then
                    resourceDict.Add("welmero_upgrade_bg", Global.My.Resources.ResourceManager.GetObject("welmero_upgrade_bg", resourceCulture))
                End If
                Return CType(resourceDict("welmero_upgrade_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property welmero_bg_32() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welmero_bg_32")) Then
                    resourceDict.Add("welmero_bg_32", Global.My.Resources.ResourceManager.GetObject("welmero_bg_32", resourceCulture))
                End If
                Return CType(resourceDict("welmero_bg_32"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property quameVik_check1() As System.Drawing.Icon
            Get
                If Not (resourceDict.ContainsKey("quameVik_check1")) Then
                    resourceDict.Add("quameVik_check1", Global.My.Resources.ResourceManager.GetObject("quameVik_check1", resourceCulture))
                End If
                Return CType(resourceDict("quameVik_check1"),System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property quameVik_check2() As System.Drawing.Icon
            Get
                If Not (resourceDict.ContainsKey("quameVik_check2")) Then
                    resourceDict.Add("quameVik_check2", Global.My.Resources.ResourceManager.GetObject("quameVik_check2", resourceCulture))
                End If
                Return CType(resourceDict("quameVik_check2"),System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property quameVik_check3() As System.Drawing.Icon
            Get
                If Not (resourceDict.ContainsKey("quameVik_check3")) Then
                    resourceDict.Add("quameVik_check3", CType(Global.My.Resources.ResourceManager.GetObject("quameVik_check3", resourceCulture),System.Drawing.Icon))
                End If
                Return CType(resourceDict("quameVik_check3"),System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property quameVik_check4() As System.Drawing.Icon
            Get
                If Not (resourceDict.ContainsKey("quameVik_check4")) Then
                    resourceDict.Add("quameVik_check4", CType(Global.My.Resources.ResourceManager.GetObject("quameVik_check4", resourceCulture),System.Drawing.Icon))
                End If
                Return CType(resourceDict("quameVik_check4"),System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property welmero_bg_48() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welmero_bg_48")) Then
                    resourceDict.Add("welmero_bg_48", Global.My.Resources.ResourceManager.GetObject("welmero_bg_48", resourceCulture))
                End If
                Return CType(resourceDict("welmero_bg_48"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property login_btn() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("login_btn") Then
                    resourceDict.Add("login_btn",ResourceManager.GetObject("login_btn", resourceCulture))
                End If 
                Return CType(resourceDict("login_btn"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property login_pic_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("login_pic_bg") Then
                    resourceDict.Add("login_pic_bg",ResourceManager.GetObject("login_pic_bg", resourceCulture))
                End If 
                Return CType(resourceDict("login_pic_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property welmero_256x256() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13768)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13768), WrapValue(GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(13768), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13768)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_icon_wifi() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("welcome_icon_wifi")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("welcome_icon_wifi", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("welcome_icon_wifi", tmp)
                End If
                Return CType(My.Resources.resourceDict("welcome_icon_wifi"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_icon_ipad() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("welcome_icon_ipad")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("welcome_icon_ipad", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("welcome_icon_ipad", tmp)
                End If
                Return CType(My.Resources.resourceDict("welcome_icon_ipad"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property welmero_check4() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey("welmero_check4") Then
                    resourceDict.Add("welmero_check4", ResourceManager.GetObject("welmero_check4", resourceCulture))
                End If
                Return CType(resourceDict("welmero_check4"), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property welmero_check1() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey("welmero_check1") Then
                    resourceDict.Add("welmero_check1", Global.My.Resources.Resources.ResourceManager.GetObject("welmero_check1", resourceCulture))
                End If
                Return CType(resourceDict("welmero_check1"), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property upgrade() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("upgrade") Then
                    resourceDict.Add("upgrade", Global.My.Resources.Resources.ResourceManager.GetObject("upgrade", resourceCulture))
                End If
                Return CType(resourceDict("upgrade"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo_cn() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24156)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24156), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24156), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24156)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25968)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25968), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25968), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25968)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property welmero_check3() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey("welmero_check3") Then
                    resourceDict.Add("welmero_check3", ResourceManager.GetObject("welmero_check3", resourceCulture))
                End If
                Return CType(resourceDict("welmero_check3"), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property login_setting() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("login_setting") Then
                    resourceDict.Add("login_setting", ResourceManager.GetObject("login_setting", resourceCulture))
                End If
                Return CType(resourceDict("login_setting"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property welmero() As System.Drawing.Icon
            Get
                If Not resourceDict.ContainsKey("welmero") Then
                    resourceDict.Add("welmero", ResourceManager.GetObject("welmero", resourceCulture))
                End If
                Return CType(resourceDict("welmero"), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bg_splash() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("bg_splash") Then
                    resourceDict.Add("bg_splash", ResourceManager.GetObject("bg_splash", resourceCulture))
                End If
                Return CType(resourceDict("bg_splash"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welmero_bg_256() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28964)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28964), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28964), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28964)), Global.System.Drawing.Bitmap)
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
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property welcome_icon_iphone_h() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("welcome_icon_iphone_h") Then
                    resourceDict.Add("welcome_icon_iphone_h", ResourceManager.GetObject("welcome_icon_iphone_h", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_iphone_h"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property welcome_icon_ipad_h() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("welcome_icon_ipad_h") Then
                    resourceDict.Add("welcome_icon_ipad_h", ResourceManager.GetObject("welcome_icon_ipad_h", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_ipad_h"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property welcome_btn_split() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("welcome_btn_split") Then
                    resourceDict.Add("welcome_btn_split", ResourceManager.GetObject("welcome_btn_split", resourceCulture))
                End If
                Return CType(resourceDict("welcome_btn_split"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property upgradeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315466))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315466), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315466), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315466)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_description_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_description_bg")) Then
                    resourceDict.Add("welcome_description_bg", CType(Global.My.Resources.Resources.ResourceManager.GetObject("welcome_description_bg", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("welcome_description_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_icon_usb_h() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_icon_usb_h")) Then
                    resourceDict.Add("welcome_icon_usb_h", CType(Global.My.Resources.Resources.ResourceManager.GetObject("welcome_icon_usb_h", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("welcome_icon_usb_h"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_frm_bg_new() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_frm_bg_new")) Then
                    resourceDict.Add("welcome_frm_bg_new", Global.My.Resources.Resources.ResourceManager.GetObject("welcome_frm_bg_new", resourceCulture))
                End If
                Return CType(resourceDict("welcome_frm_bg_new"),System.Drawing.Bitmap)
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
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logo_13() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("logo_13") Then
                    resourceDict.Add("logo_13", ResourceManager.GetObject("logo_13", resourceCulture))
                End If
                Return CType(resourceDict("logo_13"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_icon_usb() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("welcome_icon_usb") Then
                    resourceDict.Add("welcome_icon_usb", ResourceManager.GetObject("welcome_icon_usb", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_usb"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_pic_usb_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("welcome_pic_usb_large") Then
                    resourceDict.Add("welcome_pic_usb_large", ResourceManager.GetObject("welcome_pic_usb_large", resourceCulture))
                End If
                Return CType(resourceDict("welcome_pic_usb_large"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_icon_wifi_h() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("welcome_icon_wifi_h") Then
                    resourceDict.Add("welcome_icon_wifi_h", ResourceManager.GetObject("welcome_icon_wifi_h", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_wifi_h"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_gif_error() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("welcome_gif_error") Then
                    resourceDict.Add("welcome_gif_error", ResourceManager.GetObject("welcome_gif_error", resourceCulture))
                End If
                Return CType(resourceDict("welcome_gif_error"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
