Imports StringProtection
Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property TreeNode_movie() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320046)))) Then
                    resourceDict.Add(StringDecoder.Decode(320046), ResourceManager.GetObject(StringDecoder.Decode(320046), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320046)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property treenode_label_bg() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320258)))) Then
                    resourceDict.Add(StringDecoder.Decode(320258), CType(CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(320258), resourceCulture), System.Drawing.Bitmap), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320258)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_iPad_New() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320826)))) Then
                    resourceDict.Add(StringDecoder.Decode(320826), CType(CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(320826), resourceCulture), System.Drawing.Bitmap), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320826)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_ringtone() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321426)))) Then
                    resourceDict.Add(StringDecoder.Decode(321426), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(321426), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321426)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_software() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322826)))) Then
                    resourceDict.Add(StringDecoder.Decode(322826), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(322826), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322826)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_filemanager() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323254)))) Then
                    resourceDict.Add(StringDecoder.Decode(323254), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323254), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323254)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_camera() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323710)))) Then
                    resourceDict.Add(StringDecoder.Decode(323710), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323710), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323710)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_myfav_2() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44788)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44788), ResourceManager.GetObject(StringProtection.StringTable.GetString(44788), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44788)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property category_collapse() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("category_collapse") = False) Then
                    resourceDict.Add("category_collapse", ResourceManager.GetObject("category_collapse", resourceCulture))
                End If
                Return CType(resourceDict("category_collapse"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_photo() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("tvw_photo") = False) Then
                    resourceDict.Add("tvw_photo", ResourceManager.GetObject("tvw_photo", resourceCulture))
                End If
                Return CType(resourceDict("tvw_photo"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_qqmusic() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("TreeNode_qqmusic") = False) Then
                    resourceDict.Add("TreeNode_qqmusic", ResourceManager.GetObject("TreeNode_qqmusic", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_qqmusic"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_recommend() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("TreeNode_recommend") = False) Then
                    resourceDict.Add("TreeNode_recommend", ResourceManager.GetObject("TreeNode_recommend", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_recommend"), Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_wallpaper_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_wallpaper_2")) Then
                    resourceDict.Add("tvw_wallpaper_2", ResourceManager.GetObject("tvw_wallpaper_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_wallpaper_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_camera_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_camera_2")) Then
                    resourceDict.Add("tvw_camera_2", ResourceManager.GetObject("tvw_camera_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_camera_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_apps_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_apps_2")) Then
                    resourceDict.Add("tvw_apps_2", ResourceManager.GetObject("tvw_apps_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_apps_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property category_expand() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328898)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328898), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328898), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328898)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property treeview_Backgroundimage() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("treeview_Backgroundimage") = false) Then
                    resourceDict.Add("treeview_Backgroundimage", My.Resources.ResourceManager.GetObject("treeview_Backgroundimage", resourceCulture))
                End If
                Return CType(resourceDict("treeview_Backgroundimage"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_info_mgr() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("tvw_info_mgr") Then
                    resourceDict.Add("tvw_info_mgr", ResourceManager.GetObject("tvw_info_mgr", resourceCulture))
                End If
                Return CType(resourceDict("tvw_info_mgr"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_note() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("tvw_note") Then
                    resourceDict.Add("tvw_note", ResourceManager.GetObject("tvw_note", resourceCulture))
                End If
                Return CType(resourceDict("tvw_note"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property TreeNode_VoiceMemo() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("TreeNode_VoiceMemo") = false) Then
                    resourceDict.Add("TreeNode_VoiceMemo", ResourceManager.GetObject("TreeNode_VoiceMemo", resourceCulture))
                End If
                Return CType(resourceDict.Item("TreeNode_VoiceMemo"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property tvw_node_bg_label() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("tvw_node_bg_label") = false) Then
                    resourceDict.Add("tvw_node_bg_label", ResourceManager.GetObject("tvw_node_bg_label", resourceCulture))
                End If
                Return CType(resourceDict.Item("tvw_node_bg_label"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property TreeNode_MusicVideo() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("TreeNode_MusicVideo") = false) Then
                    resourceDict.Add("TreeNode_MusicVideo", ResourceManager.GetObject("TreeNode_MusicVideo", resourceCulture))
                End If
                Return CType(resourceDict.Item("TreeNode_MusicVideo"),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tvw_update_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_update_2")) Then
                    resourceDict.Add("tvw_update_2", Global.My.Resources.ResourceManager.GetObject("tvw_update_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_update_2"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_Icon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("TreeNode_Icon")) Then
                    Dim obj As Object = ResourceManager.GetObject("TreeNode_Icon", resourceCulture)
                    resourceDict.Add("TreeNode_Icon", obj)
                End If
                Return CType(resourceDict.Item("TreeNode_Icon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property TreeNode_vedio() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_vedio") Then
                    resourceDict.Add("TreeNode_vedio",ResourceManager.GetObject("TreeNode_vedio", resourceCulture))
                End If 
                Return CType(resourceDict("TreeNode_vedio"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tvw_ipad_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11344)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11344), GetResourceObject(ResourceManager, StringVault.Decoder.GetString(11344), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11344)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_TVShow() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_TVShow"))) Then
                    My.Resources.resourceDict.Add("TreeNode_TVShow", My.Resources.ResourceManager.GetObject("TreeNode_TVShow", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_TVShow"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_wallpaper() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("tvw_wallpaper"))) Then
                    My.Resources.resourceDict.Add("tvw_wallpaper", CType(My.Resources.ResourceManager.GetObject("tvw_wallpaper", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("tvw_wallpaper"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_radio() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_radio"))) Then
                    My.Resources.resourceDict.Add("TreeNode_radio", My.Resources.ResourceManager.GetObject("TreeNode_radio", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_radio"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_kuwo() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_kuwo"))) Then
                    My.Resources.resourceDict.Add("TreeNode_kuwo", CType(My.Resources.ResourceManager.GetObject("TreeNode_kuwo", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_kuwo"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_AudioBook() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_AudioBook"))) Then
                    My.Resources.resourceDict.Add("TreeNode_AudioBook", CType(My.Resources.ResourceManager.GetObject("TreeNode_AudioBook", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_AudioBook"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_kugoo() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_kugoo"))) Then
                    My.Resources.resourceDict.Add("TreeNode_kugoo", My.Resources.ResourceManager.GetObject("TreeNode_kugoo", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_kugoo"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_FamilysubSharing() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_FamilysubSharing"))) Then
                    My.Resources.resourceDict.Add("TreeNode_FamilysubSharing", CType(Global.My.Resources.Resources.ResourceManager.GetObject("TreeNode_FamilysubSharing", Global.My.Resources.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_FamilysubSharing"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_iPhone() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_iPhone"))) Then
                    My.Resources.resourceDict.Add("TreeNode_iPhone", My.Resources.ResourceManager.GetObject("TreeNode_iPhone", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_iPhone"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_RecentPlay() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_RecentPlay"))) Then
                    My.Resources.resourceDict.Add("TreeNode_RecentPlay", My.Resources.ResourceManager.GetObject("TreeNode_RecentPlay", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_RecentPlay"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_musicsearch_2() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("tvw_musicsearch_2")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("tvw_musicsearch_2", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("tvw_musicsearch_2", tmp)
                End If
                Return CType(My.Resources.resourceDict("tvw_musicsearch_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_jvjing_2() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("tvw_jvjing_2")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("tvw_jvjing_2", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("tvw_jvjing_2", tmp)
                End If
                Return CType(My.Resources.resourceDict("tvw_jvjing_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_ebook() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_ebook") Then
                    resourceDict.Add("TreeNode_ebook", ResourceManager.GetObject("TreeNode_ebook", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_ebook"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_iPhone_New() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_iPhone_New") Then
                    resourceDict.Add("TreeNode_iPhone_New", Global.My.Resources.Resources.ResourceManager.GetObject("TreeNode_iPhone_New", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_iPhone_New"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property tvw_filesharing_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_filesharing_2")) Then
                    resourceDict.Add("tvw_filesharing_2", ResourceManager.GetObject("tvw_filesharing_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_filesharing_2"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property tvw_music_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_music_2")) Then
                    resourceDict.Add("tvw_music_2", ResourceManager.GetObject("tvw_music_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_music_2"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_fav() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298846)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298846), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298846), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298846)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_FamilySharing() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299166)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299166), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299166), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299166)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_Podcast() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299462)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299462), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299462), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299462)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_iPad() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299698)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299698), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299698), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299698)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_Photo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300062)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300062), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300062), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300062)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_softmanager() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300406)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300406), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300406), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300406)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_playlist() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300666)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300666), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300666), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300666)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_Music() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301886)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301886), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301886), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301886)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_allmusic() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(302210)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(302210), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302210), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302210)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_recomSelf() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(302366)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(302366), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302366), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302366)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_ringtone_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25864)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25864), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25864), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25864)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_tongbuapp_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27020)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27020), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27020), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27020)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_unknow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_unknow") Then
                    resourceDict.Add("TreeNode_unknow", ResourceManager.GetObject("TreeNode_unknow", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_unknow"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tvw_photo_sub() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("tvw_photo_sub") Then
                    resourceDict.Add("tvw_photo_sub", ResourceManager.GetObject("tvw_photo_sub", resourceCulture))
                End If
                Return CType(resourceDict("tvw_photo_sub"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_camera() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("TreeNode_camera") Then
                    resourceDict.Add("TreeNode_camera", ResourceManager.GetObject("TreeNode_camera", resourceCulture))
                End If
                Return CType(resourceDict("TreeNode_camera"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_photolib_2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30136)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30136), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30136), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30136)), Global.System.Drawing.Bitmap)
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
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tvw_playlist_2() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("tvw_playlist_2") Then
                    resourceDict.Add("tvw_playlist_2", ResourceManager.GetObject("tvw_playlist_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_playlist_2"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_Playlist_S() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(311482))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(311482), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(311482), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(311482)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_recent() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313778))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313778), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313778), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313778)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_website() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315670))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315670), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315670), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315670)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property tvw_video_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_video_2")) Then
                    resourceDict.Add("tvw_video_2", ResourceManager.GetObject("tvw_video_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_video_2"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_Upgrade() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316982))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316982), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316982), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316982)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_Download() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317130))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317130), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317130), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317130)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_iPhone4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317926))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317926), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317926), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317926)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_vedio() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318042))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318042), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318042), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318042)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_iphone_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42792))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42792), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42792), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42792)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
