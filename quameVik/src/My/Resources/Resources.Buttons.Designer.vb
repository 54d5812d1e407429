Imports StringProtection
Imports System

Namespace My.Resources

    '''<summary>
    '''  用于查找本地化字符串的强类型资源类，等等。
    '''</summary>
    Partial Friend Module Resources

        Friend ReadOnly Property button_reselect() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320682)))) Then
                    resourceDict.Add(StringDecoder.Decode(320682), ResourceManager.GetObject(StringDecoder.Decode(320682), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320682)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_mousemove() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321070)))) Then
                    resourceDict.Add(StringDecoder.Decode(321070), My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(321070), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321070)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_install() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322582)))) Then
                    resourceDict.Add(StringDecoder.Decode(322582), ResourceManager.GetObject(StringDecoder.Decode(322582), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322582)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_album_search() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323426)))) Then
                    resourceDict.Add(StringDecoder.Decode(323426), ResourceManager.GetObject(StringDecoder.Decode(323426), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323426)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_basicmusic_cancel() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323862)))) Then
                    resourceDict.Add(StringDecoder.Decode(323862), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323862), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323862)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_next() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44888)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44888), ResourceManager.GetObject(StringProtection.StringTable.GetString(44888), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44888)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_sharing() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45988)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45988), ResourceManager.GetObject(StringProtection.StringTable.GetString(45988), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45988)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_unchecked() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47180)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47180), ResourceManager.GetObject(StringProtection.StringTable.GetString(47180), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47180)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_add_4() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47588)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47588), ResourceManager.GetObject(StringProtection.StringTable.GetString(47588), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47588)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_uninstall() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("button_uninstall") = False) Then
                    resourceDict.Add("button_uninstall", ResourceManager.GetObject("button_uninstall", resourceCulture))
                End If
                Return CType(resourceDict("button_uninstall"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_next_four() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("btn_next_four") = False) Then
                    resourceDict.Add("btn_next_four", ResourceManager.GetObject("btn_next_four", resourceCulture))
                End If
                Return CType(resourceDict("btn_next_four"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ButtonStyle1() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ButtonStyle1") = False) Then
                    resourceDict.Add("ButtonStyle1", ResourceManager.GetObject("ButtonStyle1", resourceCulture))
                End If
                Return CType(resourceDict("ButtonStyle1"), Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_sort_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_sort_4")) Then
                    resourceDict.Add("btn_sort_4", ResourceManager.GetObject("btn_sort_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_sort_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_Setup() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_Setup")) Then
                    resourceDict.Add("btn_Setup", ResourceManager.GetObject("btn_Setup", resourceCulture))
                End If
                Return CType(resourceDict("btn_Setup"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_4_prev() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_4_prev")) Then
                    resourceDict.Add("btn_4_prev", ResourceManager.GetObject("btn_4_prev", resourceCulture))
                End If
                Return CType(resourceDict("btn_4_prev"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_import_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_import_4")) Then
                    resourceDict.Add("btn_import_4", CType(ResourceManager.GetObject("btn_import_4", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("btn_import_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_normal2mini() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329794)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329794), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329794), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329794)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_save_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_save_4")) Then
                    resourceDict.Add("btn_save_4", ResourceManager.GetObject("btn_save_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_save_4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_file_arrow() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_file_arrow")) Then
                    resourceDict.Add("btn_file_arrow", ResourceManager.GetObject("btn_file_arrow", resourceCulture))
                End If
                Return CType(resourceDict("btn_file_arrow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_repair_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_repair_4")) Then
                    resourceDict.Add("btn_repair_4", ResourceManager.GetObject("btn_repair_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_repair_4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_setting() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_setting")) Then
                    resourceDict.Add("btn_setting", CType(ResourceManager.GetObject("btn_setting", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("btn_setting"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_deviceName_cancel() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("button_deviceName_cancel") = false) Then
                    resourceDict.Add("button_deviceName_cancel", ResourceManager.GetObject("button_deviceName_cancel", resourceCulture))
                End If
                Return CType(resourceDict("button_deviceName_cancel"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_deviceName_edit() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("button_deviceName_edit") = false) Then
                    resourceDict.Add("button_deviceName_edit", Global.My.Resources.ResourceManager.GetObject("button_deviceName_edit", resourceCulture))
                End If
                Return CType(resourceDict("button_deviceName_edit"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_deviceName_OK() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("button_deviceName_OK") = false) Then
                    resourceDict.Add("button_deviceName_OK", Global.My.Resources.ResourceManager.GetObject("button_deviceName_OK", resourceCulture))
                End If
                Return CType(resourceDict("button_deviceName_OK"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ButtonStyle_Green1() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ButtonStyle_Green1") = false) Then
                    resourceDict.Add("ButtonStyle_Green1", My.Resources.ResourceManager.GetObject("ButtonStyle_Green1", resourceCulture))
                End If
                Return CType(resourceDict("ButtonStyle_Green1"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_search() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("btn_search") = false) Then
                    resourceDict.Add("btn_search", My.Resources.ResourceManager.GetObject("btn_search", resourceCulture))
                End If
                Return CType(resourceDict("btn_search"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_addcontact_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55784)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55784), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(55784), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55784)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_ignore_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56632)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56632), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(56632), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56632)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_ringmaker_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58644)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58644), CObj(ResourceManager.GetObject(StringProtection.StringTable.GetString(58644), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58644)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_icon_select_bycategory() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_icon_select_bycategory") Then
                    resourceDict.Add("button_icon_select_bycategory", My.Resources.ResourceManager.GetObject("button_icon_select_bycategory", resourceCulture))
                End If
                Return CType(resourceDict("button_icon_select_bycategory"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_icon_select_bydate() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_icon_select_bydate") Then
                    resourceDict.Add("button_icon_select_bydate", ResourceManager.GetObject("button_icon_select_bydate", resourceCulture))
                End If
                Return CType(resourceDict("button_icon_select_bydate"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_icon_unselect_bycategory() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_icon_unselect_bycategory") Then
                    resourceDict.Add("button_icon_unselect_bycategory", ResourceManager.GetObject("button_icon_unselect_bycategory", resourceCulture))
                End If
                Return CType(resourceDict("button_icon_unselect_bycategory"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_icon_unselect_bydate() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_icon_unselect_bydate") Then
                    resourceDict.Add("button_icon_unselect_bydate", My.Resources.ResourceManager.GetObject("button_icon_unselect_bydate", resourceCulture))
                End If
                Return CType(resourceDict("button_icon_unselect_bydate"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_feedback_3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62208)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62208), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62208), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62208)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_selectall_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62524)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62524), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62524), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62524)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_export_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62648)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62648), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62648), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62648)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_hide() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_hide") = false) Then
                    resourceDict.Add("btn_hide", ResourceManager.GetObject("btn_hide", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_hide"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property button_white() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("button_white") = false) Then
                    resourceDict.Add("button_white", ResourceManager.GetObject("button_white", resourceCulture))
                End If
                Return CType(resourceDict.Item("button_white"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_FullScreen() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_FullScreen") = false) Then
                    resourceDict.Add("btn_FullScreen", ResourceManager.GetObject("btn_FullScreen", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_FullScreen"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_Screenshot() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_Screenshot") = false) Then
                    resourceDict.Add("btn_Screenshot", ResourceManager.GetObject("btn_Screenshot", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_Screenshot"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_WeiBo() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_WeiBo") = false) Then
                    resourceDict.Add("btn_WeiBo", ResourceManager.GetObject("btn_WeiBo", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_WeiBo"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_small_blue() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_small_blue") = false) Then
                    resourceDict.Add("btn_small_blue", ResourceManager.GetObject("btn_small_blue", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_small_blue"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_update_all() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_update_all") = false) Then
                    resourceDict.Add("btn_update_all", ResourceManager.GetObject("btn_update_all", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_update_all"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_4_blue() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_4_blue") = false) Then
                    resourceDict.Add("btn_4_blue", ResourceManager.GetObject("btn_4_blue", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_4_blue"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property btn_4_white() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("btn_4_white") = false) Then
                    resourceDict.Add("btn_4_white", ResourceManager.GetObject("btn_4_white", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_4_white"),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_viewlist_unchecked() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_viewlist_unchecked")) Then
                    resourceDict.Add("btn_viewlist_unchecked", CType(Global.My.Resources.ResourceManager.GetObject("btn_viewlist_unchecked", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("btn_viewlist_unchecked"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_filter() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_filter")) Then
                    resourceDict.Add("btn_filter", Global.My.Resources.ResourceManager.GetObject("btn_filter", resourceCulture))
                End If
                Return CType(resourceDict("btn_filter"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_gary() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_4_gary")) Then
                    resourceDict.Add("btn_4_gary", Global.My.Resources.ResourceManager.GetObject("btn_4_gary", resourceCulture))
                End If
                Return CType(resourceDict("btn_4_gary"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_close() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_3_close")) Then
                    resourceDict.Add("btn_3_close", ResourceManager.GetObject("btn_3_close", resourceCulture))
                End If
                Return CType(resourceDict.Item("btn_3_close"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_backup_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_backup_4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_revert_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_revert_4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_prev_four() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_prev_four") Then
                    resourceDict.Add("btn_prev_four",ResourceManager.GetObject("btn_prev_four", resourceCulture))
                End If 
                Return CType(resourceDict("btn_prev_four"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_max() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_max") Then
                    resourceDict.Add("btn_max",ResourceManager.GetObject("btn_max", resourceCulture))
                End If 
                Return CType(resourceDict("btn_max"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property button_selectall() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_selectall") Then
                    resourceDict.Add("button_selectall",ResourceManager.GetObject("button_selectall", resourceCulture))
                End If 
                Return CType(resourceDict("button_selectall"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property switch_center_unchecked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("switch_center_unchecked") Then
                    resourceDict.Add("switch_center_unchecked",ResourceManager.GetObject("switch_center_unchecked", resourceCulture))
                End If 
                Return CType(resourceDict("switch_center_unchecked"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11844)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11844), WrapValue(GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(11844), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11844)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_file_copy() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14028)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14028), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(14028), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14028)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_min() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14420)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14420), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(14420), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14420)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_4_uninstall() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14908)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14908), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(14908), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14908)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_mousedown() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("button_mousedown"))) Then
                    My.Resources.resourceDict.Add("button_mousedown", CType(My.Resources.ResourceManager.GetObject("button_mousedown", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("button_mousedown"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_mini2normal() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_mini2normal"))) Then
                    My.Resources.resourceDict.Add("btn_mini2normal", My.Resources.ResourceManager.GetObject("btn_mini2normal", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("btn_mini2normal"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property switch_right_checked() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("switch_right_checked"))) Then
                    My.Resources.resourceDict.Add("switch_right_checked", My.Resources.ResourceManager.GetObject("switch_right_checked", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("switch_right_checked"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_add() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("button_add"))) Then
                    My.Resources.resourceDict.Add("button_add", CType(Global.My.Resources.Resources.ResourceManager.GetObject("button_add", Global.My.Resources.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("button_add"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_basicmusic_ok() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("button_basicmusic_ok"))) Then
                    My.Resources.resourceDict.Add("button_basicmusic_ok", My.Resources.ResourceManager.GetObject("button_basicmusic_ok", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("button_basicmusic_ok"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_3_cancel() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_3_cancel")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("btn_3_cancel", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_3_cancel", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_3_cancel"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_addfolder_4() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_addfolder_4")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("btn_addfolder_4", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_addfolder_4", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_addfolder_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_delete_4() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_delete_4")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("btn_delete_4", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_delete_4", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_delete_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_selectvideo_4() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_selectvideo_4")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("btn_selectvideo_4", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_selectvideo_4", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_selectvideo_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_4_fullScreen() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_4_fullScreen")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("btn_4_fullScreen", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_4_fullScreen", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_4_fullScreen"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_4_setting() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_4_setting")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("btn_4_setting", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("btn_4_setting", tmp)
                End If
                Return CType(My.Resources.resourceDict("btn_4_setting"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Checkbox_Unselected() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Checkbox_Unselected") Then
                    resourceDict.Add("Checkbox_Unselected", Global.My.Resources.Resources.ResourceManager.GetObject("Checkbox_Unselected", resourceCulture))
                End If
                Return CType(resourceDict("Checkbox_Unselected"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_white_41() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_white_41") Then
                    resourceDict.Add("btn_white_41", Global.My.Resources.Resources.ResourceManager.GetObject("btn_white_41", resourceCulture))
                End If
                Return CType(resourceDict("btn_white_41"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_fourstate_white() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_fourstate_white") Then
                    resourceDict.Add("button_fourstate_white", ResourceManager.GetObject("button_fourstate_white", resourceCulture))
                End If
                Return CType(resourceDict("button_fourstate_white"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property switch_left_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("switch_left_checked") Then
                    resourceDict.Add("switch_left_checked", Global.My.Resources.Resources.ResourceManager.GetObject("switch_left_checked", resourceCulture))
                End If
                Return CType(resourceDict("switch_left_checked"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_album_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_album_select") Then
                    resourceDict.Add("button_album_select", Global.My.Resources.Resources.ResourceManager.GetObject("button_album_select", resourceCulture))
                End If
                Return CType(resourceDict("button_album_select"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_error_input() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_error_input")) Then
                    resourceDict.Add("btn_error_input", ResourceManager.GetObject("btn_error_input", resourceCulture))
                End If
                Return CType(resourceDict("btn_error_input"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_install_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_install_4")) Then
                    resourceDict.Add("btn_install_4", ResourceManager.GetObject("btn_install_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_install_4"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_addnote_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_addnote_4")) Then
                    resourceDict.Add("btn_addnote_4", ResourceManager.GetObject("btn_addnote_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_addnote_4"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_viewlist_checked() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_viewlist_checked")) Then
                    resourceDict.Add("btn_viewlist_checked", ResourceManager.GetObject("btn_viewlist_checked", resourceCulture))
                End If
                Return CType(resourceDict("btn_viewlist_checked"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_addcontactgroup_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_addcontactgroup_4")) Then
                    resourceDict.Add("btn_addcontactgroup_4", ResourceManager.GetObject("btn_addcontactgroup_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_addcontactgroup_4"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property btn_refresh() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_refresh")) Then
                    resourceDict.Add("btn_refresh", ResourceManager.GetObject("btn_refresh", resourceCulture))
                End If
                Return CType(resourceDict("btn_refresh"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_next() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299586)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299586), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299586), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299586)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_uncheck_mousemove() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301390)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301390), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301390), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301390)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_2_tab() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23540)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23540), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23540), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23540)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_restore() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(23636)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(23636), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(23636), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(23636)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_turn_right() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24256)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24256), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24256), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24256)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlargeicon_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25524)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25524), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25524), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25524)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_3_openfolder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26464)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26464), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26464), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26464)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_green() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26692)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26692), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26692), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26692)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Checkbox_Selected() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Checkbox_Selected") Then
                    resourceDict.Add("Checkbox_Selected", ResourceManager.GetObject("Checkbox_Selected", resourceCulture))
                End If
                Return CType(resourceDict("Checkbox_Selected"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_check() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_check") Then
                    resourceDict.Add("button_check", ResourceManager.GetObject("button_check", resourceCulture))
                End If
                Return CType(resourceDict("button_check"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_add() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_add") Then
                    resourceDict.Add("btn_add", ResourceManager.GetObject("btn_add", resourceCulture))
                End If
                Return CType(resourceDict("btn_add"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_refresh() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_refresh") Then
                    resourceDict.Add("button_refresh", ResourceManager.GetObject("button_refresh", resourceCulture))
                End If
                Return CType(resourceDict("button_refresh"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_album_view() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_album_view") Then
                    resourceDict.Add("button_album_view", ResourceManager.GetObject("button_album_view", resourceCulture))
                End If
                Return CType(resourceDict("button_album_view"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_viewlargeicon_unchecked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28500)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28500), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28500), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28500)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tsmi_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29208)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29208), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29208), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29208)), Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_clear() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307014)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307014), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307014), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307014)), System.Drawing.Bitmap)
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
        Friend ReadOnly Property btn_del() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(309514)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(309514), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(309514), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(309514)), System.Drawing.Bitmap)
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
        Friend ReadOnly Property switch_center_checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310922)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310922), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310922), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310922)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_4_backup() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("btn_4_backup") Then
                    resourceDict.Add("btn_4_backup", ResourceManager.GetObject("btn_4_backup", resourceCulture))
                End If
                Return CType(resourceDict("btn_4_backup"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property btn_play_4() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("btn_play_4") Then
                    resourceDict.Add("btn_play_4", ResourceManager.GetObject("btn_play_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_play_4"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ButtonStyle_White() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312850))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312850), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312850), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312850)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_view() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_view")) Then
                    resourceDict.Add("btn_view", ResourceManager.GetObject("btn_view", resourceCulture))
                End If
                Return CType(resourceDict("btn_view"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_4_screenshot() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_4_screenshot")) Then
                    resourceDict.Add("btn_4_screenshot", CType(Global.My.Resources.Resources.ResourceManager.GetObject("btn_4_screenshot", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("btn_4_screenshot"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_turn_left() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_turn_left")) Then
                    resourceDict.Add("btn_turn_left", Global.My.Resources.Resources.ResourceManager.GetObject("btn_turn_left", resourceCulture))
                End If
                Return CType(resourceDict("btn_turn_left"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_pause_4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_pause_4")) Then
                    resourceDict.Add("btn_pause_4", ResourceManager.GetObject("btn_pause_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_pause_4"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property switch_left_unchecked() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316106))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316106), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316106), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316106)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_uncheck_mouseleave() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318194))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318194), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318194), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318194)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_close() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318346))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318346), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318346), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318346)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_fourstate_blue() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318482))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318482), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318482), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318482)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_blue() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318842))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318842), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318842), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318842)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_selectnone() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318970))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318970), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318970), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318970)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property switch_right_unchecked() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319886))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319886), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319886), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319886)),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_stop_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_stop_4") Then
                    resourceDict.Add("btn_stop_4", ResourceManager.GetObject("btn_stop_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_stop_4"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_4_refresh() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_4_refresh") Then
                    resourceDict.Add("btn_4_refresh", ResourceManager.GetObject("btn_4_refresh", resourceCulture))
                End If
                Return CType(resourceDict("btn_4_refresh"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_3_goto() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_3_goto") Then
                    resourceDict.Add("btn_3_goto", ResourceManager.GetObject("btn_3_goto", resourceCulture))
                End If
                Return CType(resourceDict("btn_3_goto"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
