Imports StringProtection
Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property box_bg() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321174)))) Then
                    resourceDict.Add(StringDecoder.Decode(321174), ResourceManager.GetObject(StringDecoder.Decode(321174), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321174)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property form_resize() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322298)))) Then
                    resourceDict.Add(StringDecoder.Decode(322298), ResourceManager.GetObject(StringDecoder.Decode(322298), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322298)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sinaTLog1() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(324010)))) Then
                    resourceDict.Add(StringDecoder.Decode(324010), ResourceManager.GetObject(StringDecoder.Decode(324010), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(324010)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_state() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44224)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44224), ResourceManager.GetObject(StringProtection.StringTable.GetString(44224), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44224)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_status() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45420)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45420), ResourceManager.GetObject(StringProtection.StringTable.GetString(45420), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45420)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close_app() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45716)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45716), ResourceManager.GetObject(StringProtection.StringTable.GetString(45716), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45716)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TabPanel_Bar_Background() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("TabPanel_Bar_Background") = False) Then
                    resourceDict.Add("TabPanel_Bar_Background", ResourceManager.GetObject("TabPanel_Bar_Background", resourceCulture))
                End If
                Return CType(resourceDict("TabPanel_Bar_Background"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property newFunction_bg() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("newFunction_bg") = False) Then
                    resourceDict.Add("newFunction_bg", ResourceManager.GetObject("newFunction_bg", resourceCulture))
                End If
                Return CType(resourceDict("newFunction_bg"), Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pnl_loading() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("pnl_loading")) Then
                    resourceDict.Add("pnl_loading", CType(ResourceManager.GetObject("pnl_loading", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("pnl_loading"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ContainerBackground() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329306)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329306), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329306), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329306)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property back_fourstate() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329926)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329926), New System.Drawing.Bitmap(CType(ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329926), resourceCulture), System.Drawing.Bitmap)))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329926)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property pnl_split() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330250)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330250), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330250), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330250)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pnl_bg_contact() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("pnl_bg_contact") = false) Then
                    resourceDict.Add("pnl_bg_contact", Global.My.Resources.ResourceManager.GetObject("pnl_bg_contact", resourceCulture))
                End If
                Return CType(resourceDict("pnl_bg_contact"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_sub() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56216)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56216), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(56216), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56216)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_state() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56888)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56888), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(56888), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56888)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property pnl_bg_sub() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("pnl_bg_sub") = false) Then
                    resourceDict.Add("pnl_bg_sub", ResourceManager.GetObject("pnl_bg_sub", resourceCulture))
                End If
                Return CType(resourceDict.Item("pnl_bg_sub"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property pnl_Screenshot_bg() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("pnl_Screenshot_bg") = false) Then
                    resourceDict.Add("pnl_Screenshot_bg", ResourceManager.GetObject("pnl_Screenshot_bg", resourceCulture))
                End If
                Return CType(resourceDict.Item("pnl_Screenshot_bg"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property screenshot_msg_bg() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("screenshot_msg_bg") = false) Then
                    resourceDict.Add("screenshot_msg_bg", CType(ResourceManager,Global.System.Resources.ResourceManager).GetObject("screenshot_msg_bg", resourceCulture))
                End If
                Return CType(resourceDict.Item("screenshot_msg_bg"),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property notify_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("notify_bg")) Then
                    resourceDict.Add("notify_bg", Global.My.Resources.ResourceManager.GetObject("notify_bg", resourceCulture))
                End If
                Return CType(resourceDict("notify_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close_backstage() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("close_backstage")) Then
                    Dim obj As Object = ResourceManager.GetObject("close_backstage", resourceCulture)
                    resourceDict.Add("close_backstage", obj)
                End If
                Return CType(resourceDict.Item("close_backstage"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property frm_top_split() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12372)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12372), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(12372), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12372)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property question_tip() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("question_tip"))) Then
                    My.Resources.resourceDict.Add("question_tip", My.Resources.ResourceManager.GetObject("question_tip", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("question_tip"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pnl_bg_border() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("pnl_bg_border")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("pnl_bg_border", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("pnl_bg_border", tmp)
                End If
                Return CType(My.Resources.resourceDict("pnl_bg_border"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pnl_bg_about_bottom() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("pnl_bg_about_bottom")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("pnl_bg_about_bottom", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("pnl_bg_about_bottom", tmp)
                End If
                Return CType(My.Resources.resourceDict("pnl_bg_about_bottom"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property input_error() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("input_error") Then
                    resourceDict.Add("input_error", ResourceManager.GetObject("input_error", resourceCulture))
                End If
                Return CType(resourceDict("input_error"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property rtfNotice() As String
            Get
                If Not resourceDict.ContainsKey("rtfNotice") Then
                    resourceDict.Add("rtfNotice", ResourceManager.GetObject("rtfNotice", resourceCulture))
                End If
                Return CStr(resourceDict("rtfNotice"))
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property subForm_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("subForm_bg") Then
                    resourceDict.Add("subForm_bg", ResourceManager.GetObject("subForm_bg", resourceCulture))
                End If
                Return CType(resourceDict("subForm_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property pnl_bg_info() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("pnl_bg_info")) Then
                    resourceDict.Add("pnl_bg_info", ResourceManager.GetObject("pnl_bg_info", resourceCulture))
                End If
                Return CType(resourceDict("pnl_bg_info"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_shadow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23748)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23748), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23748), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23748)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property info_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("info_16") Then
                    resourceDict.Add("info_16", ResourceManager.GetObject("info_16", resourceCulture))
                End If
                Return CType(resourceDict("info_16"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property panel_iBooks_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("panel_iBooks_bg") Then
                    resourceDict.Add("panel_iBooks_bg", ResourceManager.GetObject("panel_iBooks_bg", resourceCulture))
                End If
                Return CType(resourceDict("panel_iBooks_bg"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frm_bg_Tip() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29312)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29312), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29312), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29312)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lvw_item_LargeIcon_selected() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29628)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29628), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29628), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29628)), Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property pnl_loading_small() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("pnl_loading_small") Then
                    resourceDict.Add("pnl_loading_small", ResourceManager.GetObject("pnl_loading_small", resourceCulture))
                End If
                Return CType(resourceDict("pnl_loading_small"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property form_bg_sub() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312586))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312586), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312586), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312586)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property check_exception_icon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313934))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313934), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313934), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313934)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property pnl_bg_navigation() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("pnl_bg_navigation")) Then
                    resourceDict.Add("pnl_bg_navigation", Global.My.Resources.Resources.ResourceManager.GetObject("pnl_bg_navigation", resourceCulture))
                End If
                Return CType(resourceDict("pnl_bg_navigation"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MainSpliter() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317690))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317690), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317690), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317690)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sinaTLog2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318618))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318618), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318618), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318618)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property panel_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319518))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319518), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319518), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319518)),System.Drawing.Bitmap)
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

        Friend ReadOnly Property pnl_bg_about() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40688))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40688), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40688), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40688)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property screenshot_btn_4_refresh() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("screenshot_btn_4_refresh") Then
                    resourceDict.Add("screenshot_btn_4_refresh", ResourceManager.GetObject("screenshot_btn_4_refresh", resourceCulture))
                End If
                Return CType(resourceDict("screenshot_btn_4_refresh"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property split() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("split") Then
                    resourceDict.Add("split", ResourceManager.GetObject("split", resourceCulture))
                End If
                Return CType(resourceDict("split"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property frm_bg_blank() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("frm_bg_blank") Then
                    resourceDict.Add("frm_bg_blank", ResourceManager.GetObject("frm_bg_blank", resourceCulture))
                End If
                Return CType(resourceDict("frm_bg_blank"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
