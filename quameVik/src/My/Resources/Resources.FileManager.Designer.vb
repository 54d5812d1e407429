Imports StringProtection
Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property FM_Pic() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320366)))) Then
                    resourceDict.Add(StringDecoder.Decode(320366), ResourceManager.GetObject(StringDecoder.Decode(320366), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320366)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_PicLargeIcon() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320466)))) Then
                    resourceDict.Add(StringDecoder.Decode(320466), ResourceManager.GetObject(StringDecoder.Decode(320466), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320466)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_shortcut_Folder() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322982)))) Then
                    resourceDict.Add(StringDecoder.Decode(322982), ResourceManager.GetObject(StringDecoder.Decode(322982), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322982)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_Ringtone() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323114)))) Then
                    resourceDict.Add(StringDecoder.Decode(323114), ResourceManager.GetObject(StringDecoder.Decode(323114), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323114)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_filesearch_small() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44492)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44492), ResourceManager.GetObject(StringProtection.StringTable.GetString(44492), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44492)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_flexplayer_47() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45280)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45280), ResourceManager.GetObject(StringProtection.StringTable.GetString(45280), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45280)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_bg_applistbottom() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46420)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46420), ResourceManager.GetObject(StringProtection.StringTable.GetString(46420), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46420)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_filesearch_30() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46592)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46592), ResourceManager.GetObject(StringProtection.StringTable.GetString(46592), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46592)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_installous_small() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47724)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47724), ResourceManager.GetObject(StringProtection.StringTable.GetString(47724), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47724)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_Books() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FM_Books") = False) Then
                    resourceDict.Add("FM_Books", ResourceManager.GetObject("FM_Books", resourceCulture))
                End If
                Return CType(resourceDict("FM_Books"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_InstallousLargeIcon() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FM_InstallousLargeIcon") = False) Then
                    resourceDict.Add("FM_InstallousLargeIcon", ResourceManager.GetObject("FM_InstallousLargeIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_InstallousLargeIcon"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_Installous() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FM_Installous") = False) Then
                    resourceDict.Add("FM_Installous", ResourceManager.GetObject("FM_Installous", resourceCulture))
                End If
                Return CType(resourceDict("FM_Installous"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_PXL() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FM_PXL") = False) Then
                    resourceDict.Add("FM_PXL", ResourceManager.GetObject("FM_PXL", resourceCulture))
                End If
                Return CType(resourceDict("FM_PXL"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Download() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_Download") = False) Then
                    resourceDict.Add("FileManage_Download", ResourceManager.GetObject("FileManage_Download", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Download"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_PlistSaveToPC() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_PlistSaveToPC") = False) Then
                    resourceDict.Add("FileManage_PlistSaveToPC", ResourceManager.GetObject("FileManage_PlistSaveToPC", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_PlistSaveToPC"), Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_txt_75() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_txt_75")) Then
                    resourceDict.Add("file_txt_75", ResourceManager.GetObject("file_txt_75", resourceCulture))
                End If
                Return CType(resourceDict("file_txt_75"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_fileshortcut_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_fileshortcut_large")) Then
                    resourceDict.Add("file_fileshortcut_large", CType(ResourceManager.GetObject("file_fileshortcut_large", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_fileshortcut_large"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_video_75() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_video_75")) Then
                    resourceDict.Add("file_video_75", CType(ResourceManager.GetObject("file_video_75", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_video_75"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_flexplayer_113() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_flexplayer_113")) Then
                    resourceDict.Add("file_flexplayer_113", ResourceManager.GetObject("file_flexplayer_113", resourceCulture))
                End If
                Return CType(resourceDict("file_flexplayer_113"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_folder_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_folder_24")) Then
                    resourceDict.Add("file_folder_24", ResourceManager.GetObject("file_folder_24", resourceCulture))
                End If
                Return CType(resourceDict("file_folder_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_VedioLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329146)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329146), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329146), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329146)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_shortcut_FileLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330402)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330402), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330402), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330402)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_Folder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331122)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331122), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331122), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331122)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FileManage_AddNewFolder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331506)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331506), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331506), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331506)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FileManage_SimpleIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331834)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331834), New System.Drawing.Bitmap(CType(ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331834), resourceCulture), System.Drawing.Bitmap)))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331834)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_Unfind() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333466)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333466), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333466), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333466)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_UnfindLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333590)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333590), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333590), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333590)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_ppt_16() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_ppt_16")) Then
                    resourceDict.Add("file_ppt_16", ResourceManager.GetObject("file_ppt_16", resourceCulture))
                End If
                Return CType(resourceDict("file_ppt_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_pdf_75() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_pdf_75")) Then
                    resourceDict.Add("file_pdf_75", ResourceManager.GetObject("file_pdf_75", resourceCulture))
                End If
                Return CType(resourceDict("file_pdf_75"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_tbTui() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FM_tbTui") = false) Then
                    resourceDict.Add("FM_tbTui", Global.My.Resources.ResourceManager.GetObject("FM_tbTui", resourceCulture))
                End If
                Return CType(resourceDict("FM_tbTui"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_IPALargeIcon() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FM_IPALargeIcon") = false) Then
                    resourceDict.Add("FM_IPALargeIcon", My.Resources.ResourceManager.GetObject("FM_IPALargeIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_IPALargeIcon"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Checked() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_Checked") = false) Then
                    resourceDict.Add("FileManage_Checked", Global.My.Resources.ResourceManager.GetObject("FileManage_Checked", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Checked"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Close() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_Close") = false) Then
                    resourceDict.Add("FileManage_Close", My.Resources.ResourceManager.GetObject("FileManage_Close", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Close"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_OtherApp() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_OtherApp") = false) Then
                    resourceDict.Add("FileManage_OtherApp", ResourceManager.GetObject("FileManage_OtherApp", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_OtherApp"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Panel_bg() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_Panel_bg") = false) Then
                    resourceDict.Add("FileManage_Panel_bg", ResourceManager.GetObject("FileManage_Panel_bg", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Panel_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_UnChecked() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_UnChecked") = false) Then
                    resourceDict.Add("FileManage_UnChecked", My.Resources.ResourceManager.GetObject("FileManage_UnChecked", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_UnChecked"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_FileApp() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_FileApp") = false) Then
                    resourceDict.Add("FileManage_FileApp", My.Resources.ResourceManager.GetObject("FileManage_FileApp", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_FileApp"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_FileApp_Large() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_FileApp_Large") = false) Then
                    resourceDict.Add("FileManage_FileApp_Large", My.Resources.ResourceManager.GetObject("FileManage_FileApp_Large", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_FileApp_Large"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_QQVideo() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_QQVideo") = false) Then
                    resourceDict.Add("FileManage_QQVideo", Global.My.Resources.ResourceManager.GetObject("FileManage_QQVideo", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_QQVideo"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_QQVideo_Large() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_QQVideo_Large") = false) Then
                    resourceDict.Add("FileManage_QQVideo_Large", Global.My.Resources.ResourceManager.GetObject("FileManage_QQVideo_Large", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_QQVideo_Large"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_CartoonBook_24() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_CartoonBook_24") = false) Then
                    resourceDict.Add("FileManage_CartoonBook_24", My.Resources.ResourceManager.GetObject("FileManage_CartoonBook_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_CartoonBook_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Excel_24() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_Excel_24") = false) Then
                    resourceDict.Add("FileManage_Excel_24", ResourceManager.GetObject("FileManage_Excel_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Excel_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_FileSearch_24() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_FileSearch_24") = false) Then
                    resourceDict.Add("FileManage_FileSearch_24", Global.My.Resources.ResourceManager.GetObject("FileManage_FileSearch_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_FileSearch_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Folder_24() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_Folder_24") = false) Then
                    resourceDict.Add("FileManage_Folder_24", ResourceManager.GetObject("FileManage_Folder_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Folder_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Pdf_24() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_Pdf_24") = false) Then
                    resourceDict.Add("FileManage_Pdf_24", My.Resources.ResourceManager.GetObject("FileManage_Pdf_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Pdf_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Ppt_24() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_Ppt_24") = false) Then
                    resourceDict.Add("FileManage_Ppt_24", ResourceManager.GetObject("FileManage_Ppt_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Ppt_24"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_qqvideo_113() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55640)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55640), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(55640), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55640)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_cydia_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56096)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56096), CType(GetResourceManager(), System.Resources.ResourceManager).GetObject(StringProtection.StringTable.GetString(56096), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56096)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_icon_no_app() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(56760)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(56760), ToResourceValue(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(56760), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(56760)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_fileapp_47() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(57452)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(57452), ResourceManager.GetObject(StringProtection.StringTable.GetString(57452), Resources.resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(57452)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_fileshortcut_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(59340)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(59340), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(59340), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(59340)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Txt_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Txt_24") Then
                    resourceDict.Add("FileManage_Txt_24", My.Resources.ResourceManager.GetObject("FileManage_Txt_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Txt_24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Video_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Video_24") Then
                    resourceDict.Add("FileManage_Video_24", ResourceManager.GetObject("FileManage_Video_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Video_24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Word_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Word_24") Then
                    resourceDict.Add("FileManage_Word_24", ResourceManager.GetObject("FileManage_Word_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Word_24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Excel_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Excel_16") Then
                    resourceDict.Add("FileManage_Excel_16", ResourceManager.GetObject("FileManage_Excel_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Excel_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Excel_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Excel_75") Then
                    resourceDict.Add("FileManage_Excel_75", ResourceManager.GetObject("FileManage_Excel_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Excel_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Pdf_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Pdf_16") Then
                    resourceDict.Add("FileManage_Pdf_16", ResourceManager.GetObject("FileManage_Pdf_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Pdf_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Pdf_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Pdf_75") Then
                    resourceDict.Add("FileManage_Pdf_75", ResourceManager.GetObject("FileManage_Pdf_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Pdf_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Ppt_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Ppt_16") Then
                    resourceDict.Add("FileManage_Ppt_16", ResourceManager.GetObject("FileManage_Ppt_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Ppt_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Ppt_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Ppt_75") Then
                    resourceDict.Add("FileManage_Ppt_75", ResourceManager.GetObject("FileManage_Ppt_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Ppt_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Txt_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Txt_16") Then
                    resourceDict.Add("FileManage_Txt_16", ResourceManager.GetObject("FileManage_Txt_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Txt_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Txt_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Txt_75") Then
                    resourceDict.Add("FileManage_Txt_75", CType(My.Resources.ResourceManager.GetObject("FileManage_Txt_75", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("FileManage_Txt_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Video_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Video_16") Then
                    resourceDict.Add("FileManage_Video_16", ResourceManager.GetObject("FileManage_Video_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Video_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Video_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Video_75") Then
                    resourceDict.Add("FileManage_Video_75", ResourceManager.GetObject("FileManage_Video_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Video_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Word_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Word_16") Then
                    resourceDict.Add("FileManage_Word_16", ResourceManager.GetObject("FileManage_Word_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Word_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Word_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Word_75") Then
                    resourceDict.Add("FileManage_Word_75", My.Resources.ResourceManager.GetObject("FileManage_Word_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Word_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_oPlayer() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_oPlayer") Then
                    resourceDict.Add("FileManage_oPlayer", ResourceManager.GetObject("FileManage_oPlayer", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_oPlayer"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_oPlayer_Large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_oPlayer_Large") Then
                    resourceDict.Add("FileManage_oPlayer_Large", CType(My.Resources.ResourceManager.GetObject("FileManage_oPlayer_Large", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("FileManage_oPlayer_Large"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_video_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59692)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59692), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59692), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59692)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_folder_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60356)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60356), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60356), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60356)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_unfind_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61188)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61188), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61188), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61188)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_foldershortcut_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61372)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61372), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61372), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61372)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_myfavorite_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62364)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62364), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62364), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62364)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_word_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63104)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63104), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63104), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63104)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property FM_tbTui_16() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("FM_tbTui_16") = false) Then
                    resourceDict.Add("FM_tbTui_16", ResourceManager.GetObject("FM_tbTui_16", resourceCulture))
                End If
                Return CType(resourceDict.Item("FM_tbTui_16"),Global.System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查詢類似 System.Drawing.Bitmap 的型別 System.Drawing.Bitmap 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property FileManage_tbTui_24() As Global.System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>  _
            Get
                If (resourceDict.ContainsKey("FileManage_tbTui_24") = false) Then
                    resourceDict.Add("FileManage_tbTui_24", ResourceManager.GetObject("FileManage_tbTui_24", resourceCulture))
                End If
                Return CType(resourceDict.Item("FileManage_tbTui_24"),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_btn_2_myfavorite() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_btn_2_myfavorite")) Then
                    resourceDict.Add("file_btn_2_myfavorite", CType(Global.My.Resources.ResourceManager.GetObject("file_btn_2_myfavorite", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_btn_2_myfavorite"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_MyFavoriteIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_MyFavoriteIcon") Then
                    resourceDict.Add("FM_MyFavoriteIcon",ResourceManager.GetObject("FM_MyFavoriteIcon", resourceCulture))
                End If 
                Return CType(resourceDict("FM_MyFavoriteIcon"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FileManage_WindowsSplit() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_WindowsSplit") Then
                    resourceDict.Add("FileManage_WindowsSplit",ResourceManager.GetObject("FileManage_WindowsSplit", resourceCulture))
                End If 
                Return CType(resourceDict("FileManage_WindowsSplit"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_AppLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_AppLargeIcon") Then
                    resourceDict.Add("FM_AppLargeIcon",ResourceManager.GetObject("FM_AppLargeIcon", resourceCulture))
                End If 
                Return CType(resourceDict("FM_AppLargeIcon"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FileManage_GoToPath() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_GoToPath") Then
                    resourceDict.Add("FileManage_GoToPath",ResourceManager.GetObject("FileManage_GoToPath", resourceCulture))
                End If 
                Return CType(resourceDict("FileManage_GoToPath"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_word_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11240)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11240), ResourceManager.GetObject(StringVault.Decoder.GetString(11240), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11240)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_app_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11600)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11600), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(11600), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11600)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_oplayer_47() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13316)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13316), ResourceManager.GetObject(StringVault.Decoder.GetString(13316), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13316)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Folder() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("FileManage_Folder"))) Then
                    My.Resources.resourceDict.Add("FileManage_Folder", CType(My.Resources.ResourceManager.GetObject("FileManage_Folder", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("FileManage_Folder"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_DocumentsLargeIcon() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("FM_DocumentsLargeIcon"))) Then
                    My.Resources.resourceDict.Add("FM_DocumentsLargeIcon", CType(My.Resources.ResourceManager.GetObject("FM_DocumentsLargeIcon", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("FM_DocumentsLargeIcon"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_PlistLargeIcon() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("FM_PlistLargeIcon"))) Then
                    My.Resources.resourceDict.Add("FM_PlistLargeIcon", My.Resources.ResourceManager.GetObject("FM_PlistLargeIcon", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("FM_PlistLargeIcon"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_plist_small() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_plist_small")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("file_plist_small", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_plist_small", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_plist_small"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_tbtui_large() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_tbtui_large")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("file_tbtui_large", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_tbtui_large", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_tbtui_large"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_icon_iphone() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_icon_iphone")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("file_icon_iphone", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_icon_iphone", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_icon_iphone"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_video_24() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_video_24")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("file_video_24", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_video_24", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_video_24"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_pdf_16() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_pdf_16")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("file_pdf_16", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_pdf_16", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_pdf_16"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_btn_4_back() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_btn_4_back")) = true) Then
                    Dim tmp As Object = My.Resources.ResourceManager.GetObject("file_btn_4_back", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_btn_4_back", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_btn_4_back"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_txt_16() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("file_txt_16")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("file_txt_16", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("file_txt_16", tmp)
                End If
                Return CType(My.Resources.resourceDict("file_txt_16"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_WallPaperLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_WallPaperLargeIcon") Then
                    resourceDict.Add("FM_WallPaperLargeIcon", ResourceManager.GetObject("FM_WallPaperLargeIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_WallPaperLargeIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_PXLIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_PXLIcon") Then
                    resourceDict.Add("FM_PXLIcon", ResourceManager.GetObject("FM_PXLIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_PXLIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_FolderLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_FolderLargeIcon") Then
                    resourceDict.Add("FM_FolderLargeIcon", Global.My.Resources.Resources.ResourceManager.GetObject("FM_FolderLargeIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_FolderLargeIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Delete() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Delete") Then
                    resourceDict.Add("FileManage_Delete", ResourceManager.GetObject("FileManage_Delete", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Delete"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_shortcut_File() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_shortcut_File") Then
                    resourceDict.Add("FM_shortcut_File", ResourceManager.GetObject("FM_shortcut_File", resourceCulture))
                End If
                Return CType(resourceDict("FM_shortcut_File"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_iTunesIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_iTunesIcon") Then
                    resourceDict.Add("FM_iTunesIcon", ResourceManager.GetObject("FM_iTunesIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_iTunesIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Upload() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Upload") Then
                    resourceDict.Add("FileManage_Upload", ResourceManager.GetObject("FileManage_Upload", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Upload"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_pic_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_pic_large")) Then
                    resourceDict.Add("file_pic_large", ResourceManager.GetObject("file_pic_large", resourceCulture))
                End If
                Return CType(resourceDict("file_pic_large"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_filesearch_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_filesearch_large")) Then
                    resourceDict.Add("file_filesearch_large", ResourceManager.GetObject("file_filesearch_large", resourceCulture))
                End If
                Return CType(resourceDict("file_filesearch_large"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_icon_searchprevious() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_icon_searchprevious")) Then
                    resourceDict.Add("file_icon_searchprevious", ResourceManager.GetObject("file_icon_searchprevious", resourceCulture))
                End If
                Return CType(resourceDict("file_icon_searchprevious"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_excel_16() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_excel_16")) Then
                    resourceDict.Add("file_excel_16", ResourceManager.GetObject("file_excel_16", resourceCulture))
                End If
                Return CType(resourceDict("file_excel_16"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_ipa_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_ipa_large")) Then
                    resourceDict.Add("file_ipa_large", ResourceManager.GetObject("file_ipa_large", resourceCulture))
                End If
                Return CType(resourceDict("file_ipa_large"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property file_file_small() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_file_small")) Then
                    resourceDict.Add("file_file_small", ResourceManager.GetObject("file_file_small", resourceCulture))
                End If
                Return CType(resourceDict("file_file_small"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_arrow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298366)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298366), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298366), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298366)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FM_BooksLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298490)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298490), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298490), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298490)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FM_Cydia() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298606)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298606), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298606), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298606)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FM_WallPaper() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299942)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299942), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299942), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299942)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FileManage_SwitchView() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301730)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301730), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301730), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301730)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FM_VoiceMemoLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(302042)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(302042), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302042), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302042)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_myfavorite_largel() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(24504)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(24504), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(24504), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(24504)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_ppt_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26588)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26588), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26588), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26588)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_shortcut_FolderLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_shortcut_FolderLargeIcon") Then
                    resourceDict.Add("FM_shortcut_FolderLargeIcon", ResourceManager.GetObject("FM_shortcut_FolderLargeIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_shortcut_FolderLargeIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_FileSearch() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_FileSearch") Then
                    resourceDict.Add("FileManage_FileSearch", ResourceManager.GetObject("FileManage_FileSearch", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_FileSearch"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_Rename() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Rename") Then
                    resourceDict.Add("FileManage_Rename", ResourceManager.GetObject("FileManage_Rename", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Rename"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FileManage_PlistSaveAndClose() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_PlistSaveAndClose") Then
                    resourceDict.Add("FileManage_PlistSaveAndClose", ResourceManager.GetObject("FileManage_PlistSaveAndClose", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_PlistSaveAndClose"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_Plist() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FM_Plist") Then
                    resourceDict.Add("FM_Plist", ResourceManager.GetObject("FM_Plist", resourceCulture))
                End If
                Return CType(resourceDict("FM_Plist"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_txt_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(27788)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(27788), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(27788), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(27788)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_tbtui_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(28220)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(28220), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(28220), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(28220)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_folder_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(29436)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(29436), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(29436), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(29436)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_bg_filepath() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30928)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30928), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30928), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30928)), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_qqvideo_47() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(31828)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(31828), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(31828), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(31828)), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_CydiaLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307514)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307514), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307514), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307514)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FileManage_PlistSave() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307678)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307678), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307678), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307678)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FileManage_SelectAll() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(307982)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(307982), ResourceManager.GetObject(EncodedStrings.Decoder.Decode(307982), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(307982)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FileManage_PlistSearch() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308166)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308166), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308166), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308166)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_FileSearch() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308322)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308322), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308322), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308322)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_VoiceMemo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(308758)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(308758), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(308758), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(308758)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_MyFavorite() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(310146)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(310146), global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(310146), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(310146)), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FM_CameraLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(EncodedStrings.Decoder.Decode(311318)) Then
                    resourceDict.Add(EncodedStrings.Decoder.Decode(311318), Global.My.Resources.ResourceManager.GetObject(EncodedStrings.Decoder.Decode(311318), resourceCulture))
                End If
                Return CType(resourceDict(EncodedStrings.Decoder.Decode(311318)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_documents_large() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_documents_large") Then
                    resourceDict.Add("file_documents_large", CType( ResourceManager.GetObject("file_documents_large", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_documents_large"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_fileapp_113() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_fileapp_113") Then
                    resourceDict.Add("file_fileapp_113", ResourceManager.GetObject("file_fileapp_113", resourceCulture))
                End If
                Return CType(resourceDict("file_fileapp_113"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_filesystem_16() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_filesystem_16") Then
                    resourceDict.Add("file_filesystem_16", ResourceManager.GetObject("file_filesystem_16", resourceCulture))
                End If
                Return CType(resourceDict("file_filesystem_16"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_icon_searchnext() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_icon_searchnext") Then
                    resourceDict.Add("file_icon_searchnext", CType( ResourceManager.GetObject("file_icon_searchnext", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_icon_searchnext"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_pdf_24() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_pdf_24") Then
                    resourceDict.Add("file_pdf_24", ResourceManager.GetObject("file_pdf_24", resourceCulture))
                End If
                Return CType(resourceDict("file_pdf_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_excel_75() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_excel_75") Then
                    resourceDict.Add("file_excel_75", ResourceManager.GetObject("file_excel_75", resourceCulture))
                End If
                Return CType(resourceDict("file_excel_75"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_filesearch_24() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_filesearch_24") Then
                    resourceDict.Add("file_filesearch_24", ResourceManager.GetObject("file_filesearch_24", resourceCulture))
                End If
                Return CType(resourceDict("file_filesearch_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_pic_small() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_pic_small") Then
                    resourceDict.Add("file_pic_small", CType( ResourceManager.GetObject("file_pic_small", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_pic_small"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property file_unfind_small() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("file_unfind_small") Then
                    resourceDict.Add("file_unfind_small", ResourceManager.GetObject("file_unfind_small", resourceCulture))
                End If
                Return CType(resourceDict("file_unfind_small"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_FileSearchLargeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(311662))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(311662), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(311662), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(311662)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_RingtoneLargeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312014))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312014), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312014), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312014)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_App() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314390))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314390), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314390), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314390)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_FileLargeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314766))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314766), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314766), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314766)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_iTunes() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314882))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314882), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314882), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314882)), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_excel_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_excel_24")) Then
                    resourceDict.Add("file_excel_24", ResourceManager.GetObject("file_excel_24", resourceCulture))
                End If
                Return CType(resourceDict("file_excel_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_tbtui_small() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_tbtui_small")) Then
                    resourceDict.Add("file_tbtui_small", CType(Global.My.Resources.Resources.ResourceManager.GetObject("file_tbtui_small", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_tbtui_small"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_icon_ipad() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_icon_ipad")) Then
                    resourceDict.Add("file_icon_ipad", ResourceManager.GetObject("file_icon_ipad", resourceCulture))
                End If
                Return CType(resourceDict("file_icon_ipad"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_oplayer_113() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_oplayer_113")) Then
                    resourceDict.Add("file_oplayer_113", Global.My.Resources.Resources.ResourceManager.GetObject("file_oplayer_113", resourceCulture))
                End If
                Return CType(resourceDict("file_oplayer_113"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_word_24() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_word_24")) Then
                    resourceDict.Add("file_word_24", CType(Global.My.Resources.Resources.ResourceManager.GetObject("file_word_24", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("file_word_24"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_fileempty() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("file_fileempty")) Then
                    resourceDict.Add("file_fileempty", Global.My.Resources.Resources.ResourceManager.GetObject("file_fileempty", resourceCulture))
                End If
                Return CType(resourceDict("file_fileempty"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_copy_button() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315814))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315814), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315814), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315814)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_UpLevel() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316462))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316462), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316462), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316462)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_Documents() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316694))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316694), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316694), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316694)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_File() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319666))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319666), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319666), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319666)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_foldershortcut_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(41556))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(41556), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(41556), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(41556)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_ppt_75() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42468))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42468), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42468), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42468)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_app_small() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42672))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42672), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42672), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42672)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_plist_large() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42920))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42920), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42920), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42920)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_installous_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_installous_large") Then
                    resourceDict.Add("file_installous_large", ResourceManager.GetObject("file_installous_large", resourceCulture))
                End If
                Return CType(resourceDict("file_installous_large"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_documents_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_documents_small") Then
                    resourceDict.Add("file_documents_small", ResourceManager.GetObject("file_documents_small", resourceCulture))
                End If
                Return CType(resourceDict("file_documents_small"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_file_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_file_large") Then
                    resourceDict.Add("file_file_large", ResourceManager.GetObject("file_file_large", resourceCulture))
                End If
                Return CType(resourceDict("file_file_large"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_btn_myfavorite() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_btn_myfavorite") Then
                    resourceDict.Add("file_btn_myfavorite", ResourceManager.GetObject("file_btn_myfavorite", resourceCulture))
                End If
                Return CType(resourceDict("file_btn_myfavorite"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_cydia_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_cydia_large") Then
                    resourceDict.Add("file_cydia_large", ResourceManager.GetObject("file_cydia_large", resourceCulture))
                End If
                Return CType(resourceDict("file_cydia_large"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
