Imports StringProtection
Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Search_Next() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322194)))) Then
                    resourceDict.Add(StringDecoder.Decode(322194), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(322194), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322194)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_split() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323618)))) Then
                    resourceDict.Add(StringDecoder.Decode(323618), My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323618), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323618)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_photo() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44980)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44980), ResourceManager.GetObject(StringProtection.StringTable.GetString(44980), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44980)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_more_light() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46264)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46264), ResourceManager.GetObject(StringProtection.StringTable.GetString(46264), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46264)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Toolbar_Packages() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("Toolbar_Packages") = False) Then
                    resourceDict.Add("Toolbar_Packages", ResourceManager.GetObject("Toolbar_Packages", resourceCulture))
                End If
                Return CType(resourceDict("Toolbar_Packages"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Toolbar_ImportFiles() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("Toolbar_ImportFiles") = False) Then
                    resourceDict.Add("Toolbar_ImportFiles", ResourceManager.GetObject("Toolbar_ImportFiles", resourceCulture))
                End If
                Return CType(resourceDict("Toolbar_ImportFiles"), Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property top_app() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_app")) Then
                    resourceDict.Add("top_app", CType(ResourceManager.GetObject("top_app", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("top_app"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_site() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_site")) Then
                    resourceDict.Add("top_site", ResourceManager.GetObject("top_site", resourceCulture))
                End If
                Return CType(resourceDict("top_site"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_document() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_document")) Then
                    resourceDict.Add("top_document", ResourceManager.GetObject("top_document", resourceCulture))
                End If
                Return CType(resourceDict("top_document"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_video() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57564)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57564), CObj(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(57564), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57564)), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property top_default() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_default")) Then
                    resourceDict.Add("top_default", Global.My.Resources.ResourceManager.GetObject("top_default", resourceCulture))
                End If
                Return CType(resourceDict("top_default"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_top_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("nav_top_bg")) Then
                    resourceDict.Add("nav_top_bg", Global.My.Resources.ResourceManager.GetObject("nav_top_bg", resourceCulture))
                End If
                Return CType(resourceDict("nav_top_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property top_bg_select_h() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_bg_select_h")) Then
                    resourceDict.Add("top_bg_select_h", Global.My.Resources.ResourceManager.GetObject("top_bg_select_h", resourceCulture))
                End If
                Return CType(resourceDict("top_bg_select_h"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Toolbar_Clean() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Toolbar_Clean") Then
                    resourceDict.Add("Toolbar_Clean",ResourceManager.GetObject("Toolbar_Clean", resourceCulture))
                End If 
                Return CType(resourceDict("Toolbar_Clean"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Search_Previous() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Search_Previous") Then
                    resourceDict.Add("Search_Previous",ResourceManager.GetObject("Search_Previous", resourceCulture))
                End If 
                Return CType(resourceDict("Search_Previous"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Toolbar_button_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Toolbar_button_bg") Then
                    resourceDict.Add("Toolbar_button_bg",ResourceManager.GetObject("Toolbar_button_bg", resourceCulture))
                End If 
                Return CType(resourceDict("Toolbar_button_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property top_ebook_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14524)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14524), ResourceManager.GetObject(StringVault.Decoder.GetString(14524), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14524)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search_Close_ThreeState() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("Search_Close_ThreeState"))) Then
                    My.Resources.resourceDict.Add("Search_Close_ThreeState", My.Resources.ResourceManager.GetObject("Search_Close_ThreeState", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("Search_Close_ThreeState"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property top_udisk_light() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("top_udisk_light")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("top_udisk_light", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("top_udisk_light", tmp)
                End If
                Return CType(My.Resources.resourceDict("top_udisk_light"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property top_file() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("top_file")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("top_file", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("top_file", tmp)
                End If
                Return CType(My.Resources.resourceDict("top_file"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Toolbar_Options() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Toolbar_Options") Then
                    resourceDict.Add("Toolbar_Options", Global.My.Resources.Resources.ResourceManager.GetObject("Toolbar_Options", resourceCulture))
                End If
                Return CType(resourceDict("Toolbar_Options"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_bg_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26068)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26068), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26068), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26068)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_video_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27156)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27156), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27156), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27156)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Toolbar_Ringtones() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Toolbar_Ringtones") Then
                    resourceDict.Add("Toolbar_Ringtones", ResourceManager.GetObject("Toolbar_Ringtones", resourceCulture))
                End If
                Return CType(resourceDict("Toolbar_Ringtones"), System.Drawing.Bitmap)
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
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property top_udisk() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("top_udisk") Then
                    resourceDict.Add("top_udisk", ResourceManager.GetObject("top_udisk", resourceCulture))
                End If
                Return CType(resourceDict("top_udisk"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property bar_update_bg() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("bar_update_bg") Then
                    resourceDict.Add("bar_update_bg", CType( ResourceManager.GetObject("bar_update_bg", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("bar_update_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property top_music() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("top_music") Then
                    resourceDict.Add("top_music", ResourceManager.GetObject("top_music", resourceCulture))
                End If
                Return CType(resourceDict("top_music"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Toolbar_Lyric() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315354))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315354), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315354), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315354)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property top_file_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_file_light")) Then
                    resourceDict.Add("top_file_light", CType(Global.My.Resources.Resources.ResourceManager.GetObject("top_file_light", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("top_file_light"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property top_photo_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_photo_light")) Then
                    resourceDict.Add("top_photo_light", CType(Global.My.Resources.Resources.ResourceManager.GetObject("top_photo_light", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("top_photo_light"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property top_more() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_more")) Then
                    resourceDict.Add("top_more", CType(ResourceManager.GetObject("top_more", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("top_more"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Toolbar_ImportFolder() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319390))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319390), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319390), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319390)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_update_play() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41164))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41164), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41164), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41164)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_document_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41832))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41832), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41832), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41832)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_ebook() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(43276))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(43276), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(43276), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(43276)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property top_ringtone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("top_ringtone") Then
                    resourceDict.Add("top_ringtone", ResourceManager.GetObject("top_ringtone", resourceCulture))
                End If
                Return CType(resourceDict("top_ringtone"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
