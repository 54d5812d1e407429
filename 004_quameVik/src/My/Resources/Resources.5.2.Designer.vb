Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property Device_RefreshSale() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298022)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298062), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298102), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298142)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property apps_installous() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298182)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298216), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298250), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298284)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_arrow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298318)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298342), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298366), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298390)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FM_BooksLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298414)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298452), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298490), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298528)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FM_Cydia() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298566)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298586), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298606), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298626)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property mini_player_loop() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298646)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298682), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298718), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298754)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_fav() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298790)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298818), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298846), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298874)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property music_expand_select() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298902)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298944), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298986), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299028)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_FamilySharing() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299070)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299118), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299166), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299214)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property mini_btn_close() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299262)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299294), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299326), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299358)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_Podcast() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299390)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299426), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299462), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299498)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_next() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299534)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299560), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299586), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299612)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_iPad() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299638)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299668), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299698), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299728)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property f_dgv_Download() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299758)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299790), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299822), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299854)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FM_WallPaper() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299886)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(299914), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(299942), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(299970)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_Photo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(299998)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300030), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300062), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300094)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property apps_nav_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300126)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300152), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300178), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300204)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property d_iPhone3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300230)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300252), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300274), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300296)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_softmanager() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300318)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300362), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300406), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300450)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property f_MoveDown() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300494)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300518), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300542), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300566)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_playlist() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300590)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300628), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300666), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300704)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property lrc_btn_down() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300742)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300770), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300798), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300826)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_sync_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300854)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(300888), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(300922), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(300956)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property musicinfo_Introduce_Checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(300990)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301048), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301106), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301164)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property f_Lost() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301222)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301238), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301254), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301270)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_uncheck_mousemove() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301286)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301338), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301390), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301442)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property apps_notice_mark() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301494)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301530), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301566), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301602)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FileManage_SwitchView() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301638)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301684), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301730), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301776)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_Music() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301822)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301854), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(301886), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(301918)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FM_VoiceMemoLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(301950)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(301996), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302042), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302088)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_allmusic() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(302134)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(302172), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302210), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302248)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TreeNode_recomSelf() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(302286)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(302326), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302366), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302406)),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Download_Soft_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(302446)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(302486), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(302526), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(302566)),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
