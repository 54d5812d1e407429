Namespace My.Resources

    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    Partial Friend Module Resources

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property category_expand() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328830)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328864), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328898), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328932)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property apps_update() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328966)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(328992), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329018), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329044)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_VedioLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329070)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329108), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329146), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329184)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ContainerBackground() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329222)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329264), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329306), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329348)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property musicinfo_Lyrics_Checked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329390)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329442), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329494), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329546)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property song_lyric_IOS() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329598)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329630), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329662), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329694)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_normal2mini() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329726)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329760), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329794), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329828)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property back_fourstate() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329862)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329894), New System.Drawing.Bitmap(CType(ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329926), resourceCulture), System.Drawing.Bitmap)))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329958)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property downloadAddress_searching() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(329990)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330044), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330098), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330152)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property pnl_split() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330206)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330228), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330250), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330272)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_shortcut_FileLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330294)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330348), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330402), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330456)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ProgressWaitting002() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330510)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330552), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330594), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330636)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property musicinfo_Introduce_UnChecked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330678)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330740), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330802), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330864)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property mini_player_order() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330926)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(330964), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331002), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331040)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_Folder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331078)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331100), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331122), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331144)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property app_slide_hover_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331166)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331206), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331246), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331286)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property f_MoveUp() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331326)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331346), New System.Drawing.Bitmap(CType(ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331366), resourceCulture), System.Drawing.Bitmap)))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331386)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FileManage_AddNewFolder() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331406)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331456), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331506), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331556)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property apps_instroduce() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331606)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331640), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331674), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331708)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FileManage_SimpleIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331742)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331788), New System.Drawing.Bitmap(CType(ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331834), resourceCulture), System.Drawing.Bitmap)))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331880)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property icon_arrow() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331926)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331950), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331974), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(331998)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property f_ringtoneMaker() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332022)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332056), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332090), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332124)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wallpaper_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332158)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332186), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332214), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332242)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wallpaper_selected_icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332270)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332320), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332370), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332420)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property download_wallpaper() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332470)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332510), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332550), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332590)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Download_Wallpaper_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332630)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332680), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332730), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332780)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wallpaper_default_iPad() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332830)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332878), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332926), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(332974)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wallpaper_default_iPhone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333022)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333074), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333126), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333178)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Download_Ringtone_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333230)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333278), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333326), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333374)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_Unfind() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333422)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333444), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333466), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333488)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FM_UnfindLargeIcon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333510)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333550), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333590), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333630)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property d_iPhone4_w() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333670)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333696), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333722), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333748)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property localwallpaper_icon_big() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333774)) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333824), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333874), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(333924)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
