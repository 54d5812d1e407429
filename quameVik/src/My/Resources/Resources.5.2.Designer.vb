Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property Device_RefreshSale() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298102)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298102), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298102), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298102)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property mini_player_loop() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298718)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298718), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298718), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298718)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property music_expand_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298986)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298986), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298986), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298986)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property mini_btn_close() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299326)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299326), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299326), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299326)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property button_next() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299586)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299586), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299586), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299586)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property f_dgv_Download() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299822)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299822), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299822), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299822)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property TreeNode_Photo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300062)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300062), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300062), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300062)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property TreeNode_softmanager() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300406)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300406), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300406), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300406)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property TreeNode_playlist() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300666)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300666), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300666), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300666)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property lrc_btn_down() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300798)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300798), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300798), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300798)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property musicinfo_Introduce_Checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301106)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301106), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301106), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301106)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property button_uncheck_mousemove() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301390)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301390), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301390), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301390)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property FileManage_SwitchView() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301730)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301730), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301730), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301730)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property FM_VoiceMemoLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(302042)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(302042), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302042), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302042)),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property Download_Soft_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(302526)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(302526), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302526), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302526)),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
