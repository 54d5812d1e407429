Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property more_motify_carrier() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45844)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45844), ResourceManager.GetObject(StringProtection.StringTable.GetString(45844), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45844)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_motify_carrier_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_motify_carrier_light")) Then
                    resourceDict.Add("more_motify_carrier_light", ResourceManager.GetObject("more_motify_carrier_light", resourceCulture))
                End If
                Return CType(resourceDict("more_motify_carrier_light"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_clear() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_clear")) Then
                    resourceDict.Add("more_clear", CType(ResourceManager.GetObject("more_clear", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("more_clear"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_contacts_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_contacts_light")) Then
                    resourceDict.Add("more_contacts_light", ResourceManager.GetObject("more_contacts_light", resourceCulture))
                End If
                Return CType(resourceDict("more_contacts_light"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_voicememo() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_voicememo")) Then
                    resourceDict.Add("more_voicememo", ResourceManager.GetObject("more_voicememo", resourceCulture))
                End If
                Return CType(resourceDict("more_voicememo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_music_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_music_light")) Then
                    resourceDict.Add("more_music_light", ResourceManager.GetObject("more_music_light", resourceCulture))
                End If
                Return CType(resourceDict("more_music_light"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_joinme() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_joinme")) Then
                    resourceDict.Add("more_joinme", ResourceManager.GetObject("more_joinme", resourceCulture))
                End If
                Return CType(resourceDict("more_joinme"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_ringmaker() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_ringmaker")) Then
                    resourceDict.Add("more_ringmaker", ResourceManager.GetObject("more_ringmaker", resourceCulture))
                End If
                Return CType(resourceDict("more_ringmaker"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_iconmanager_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56480)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56480), CObj(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(56480), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56480)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_tvshow_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58068)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58068), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(58068), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58068)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_audiobook_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(59152)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(59152), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(59152), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(59152)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property more_clear_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60056)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60056), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60056), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60056)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property more_udisk_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61928)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61928), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61928), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61928)),System.Drawing.Bitmap)

            End Get
        End Property
        
        Friend ReadOnly Property more_file() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_file")) Then
                    resourceDict.Add("more_file", Global.My.Resources.ResourceManager.GetObject("more_file", resourceCulture))
                End If
                Return CType(resourceDict("more_file"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_tvshow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12260)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12260), GetResourceObject(ResourceManager, StringVault.Decoder.GetString(12260), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12260)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_musicvideo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12788)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12788), GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(12788), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12788)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_repair_ios_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12948)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12948), DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(12948), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12948)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_video_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(14768)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(14768), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(14768), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(14768)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_audiobook() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("more_audiobook")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("more_audiobook", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("more_audiobook", tmp)
                End If
                Return CType(My.Resources.resourceDict("more_audiobook"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_document() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("more_document")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("more_document", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("more_document", tmp)
                End If
                Return CType(My.Resources.resourceDict("more_document"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_file_light() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("more_file_light")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("more_file_light", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("more_file_light", tmp)
                End If
                Return CType(My.Resources.resourceDict("more_file_light"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_document_light() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("more_document_light")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("more_document_light", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("more_document_light", tmp)
                End If
                Return CType(My.Resources.resourceDict("more_document_light"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property more_itunesu() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_itunesu")) Then
                    resourceDict.Add("more_itunesu", ResourceManager.GetObject("more_itunesu", resourceCulture))
                End If
                Return CType(resourceDict("more_itunesu"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property more_home() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_home")) Then
                    resourceDict.Add("more_home", ResourceManager.GetObject("more_home", resourceCulture))
                End If
                Return CType(resourceDict("more_home"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_itunesu_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24808)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24808), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24808), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24808)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_udisk() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(25224)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(25224), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(25224), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(25224)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_iconmanager() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27368)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27368), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27368), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27368)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more") Then
                    resourceDict.Add("more", ResourceManager.GetObject("more", resourceCulture))
                End If
                Return CType(resourceDict("more"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_contacts() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28844)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28844), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28844), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28844)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_voicememo_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29984)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29984), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29984), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29984)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_repair() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31556)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31556), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31556), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31556)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_repair_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31684)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31684), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31684), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31684)), Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_videoconvert() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_videoconvert") Then
                    resourceDict.Add("more_videoconvert", ResourceManager.GetObject("more_videoconvert", resourceCulture))
                End If
                Return CType(resourceDict("more_videoconvert"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_btn_3_bg() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_btn_3_bg") Then
                    resourceDict.Add("more_btn_3_bg", CType( ResourceManager.GetObject("more_btn_3_bg", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("more_btn_3_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_ring() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_ring") Then
                    resourceDict.Add("more_ring", ResourceManager.GetObject("more_ring", resourceCulture))
                End If
                Return CType(resourceDict("more_ring"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_web() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_web") Then
                    resourceDict.Add("more_web", CType( ResourceManager.GetObject("more_web", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("more_web"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property more_podcast() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("more_podcast") Then
                    resourceDict.Add("more_podcast", CType( ResourceManager.GetObject("more_podcast", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("more_podcast"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property more_note_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("more_note_light")) Then
                    resourceDict.Add("more_note_light", ResourceManager.GetObject("more_note_light", resourceCulture))
                End If
                Return CType(resourceDict("more_note_light"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_about() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40792))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40792), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40792), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40792)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_podcast_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41016))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41016), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41016), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41016)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_repair_ios() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41380))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41380), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41380), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41380)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_note() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more_note") Then
                    resourceDict.Add("more_note", ResourceManager.GetObject("more_note", resourceCulture))
                End If
                Return CType(resourceDict("more_note"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_ring_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more_ring_light") Then
                    resourceDict.Add("more_ring_light", ResourceManager.GetObject("more_ring_light", resourceCulture))
                End If
                Return CType(resourceDict("more_ring_light"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_tui() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more_tui") Then
                    resourceDict.Add("more_tui", ResourceManager.GetObject("more_tui", resourceCulture))
                End If
                Return CType(resourceDict("more_tui"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_musicvideo_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more_musicvideo_light") Then
                    resourceDict.Add("more_musicvideo_light", ResourceManager.GetObject("more_musicvideo_light", resourceCulture))
                End If
                Return CType(resourceDict("more_musicvideo_light"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
