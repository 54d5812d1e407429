Imports StringProtection

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources

        Friend ReadOnly Property TreeNode_movie() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(319982)))) Then
                    resourceDict.Add(StringDecoder.Decode(320014), ResourceManager.GetObject(StringDecoder.Decode(320046), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320078)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pkg_pxl() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320110)))) Then
                    resourceDict.Add(StringDecoder.Decode(320128), ResourceManager.GetObject(StringDecoder.Decode(320146), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320164)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property treenode_label_bg() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320182)))) Then
                    resourceDict.Add(StringDecoder.Decode(320220), CType(CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(320258), resourceCulture), System.Drawing.Bitmap), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320296)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_Pic() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320334)))) Then
                    resourceDict.Add(StringDecoder.Decode(320350), ResourceManager.GetObject(StringDecoder.Decode(320366), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320382)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_PicLargeIcon() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320398)))) Then
                    resourceDict.Add(StringDecoder.Decode(320432), ResourceManager.GetObject(StringDecoder.Decode(320466), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320500)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_play() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320534)))) Then
                    resourceDict.Add(StringDecoder.Decode(320554), ResourceManager.GetObject(StringDecoder.Decode(320574), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320594)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_reselect() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320614)))) Then
                    resourceDict.Add(StringDecoder.Decode(320648), ResourceManager.GetObject(StringDecoder.Decode(320682), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320716)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_iPad_New() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320750)))) Then
                    resourceDict.Add(StringDecoder.Decode(320788), CType(CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(320826), resourceCulture), System.Drawing.Bitmap), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320864)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_zoomin() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320902)))) Then
                    resourceDict.Add(StringDecoder.Decode(320926), ResourceManager.GetObject(StringDecoder.Decode(320950), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320974)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_mousemove() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320998)))) Then
                    resourceDict.Add(StringDecoder.Decode(321034), My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(321070), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321106)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_bg() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321142)))) Then
                    resourceDict.Add(StringDecoder.Decode(321158), ResourceManager.GetObject(StringDecoder.Decode(321174), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321190)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property battery_selected() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321206)))) Then
                    resourceDict.Add(StringDecoder.Decode(321242), ResourceManager.GetObject(StringDecoder.Decode(321278), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321314)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_ringtone() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321350)))) Then
                    resourceDict.Add(StringDecoder.Decode(321388), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(321426), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321464)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhoneApp_update() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321502)))) Then
                    resourceDict.Add(StringDecoder.Decode(321538), ResourceManager.GetObject(StringDecoder.Decode(321574), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321610)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welmero_icon_16() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321646)))) Then
                    resourceDict.Add(StringDecoder.Decode(321678), ResourceManager.GetObject(StringDecoder.Decode(321710), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321742)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_notice() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321774)))) Then
                    resourceDict.Add(StringDecoder.Decode(321800), ResourceManager.GetObject(StringDecoder.Decode(321826), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321852)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MusicImport_RemoveFolder() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321878)))) Then
                    resourceDict.Add(StringDecoder.Decode(321930), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(321982), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322034)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property split() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322086)))) Then
                    resourceDict.Add(StringDecoder.Decode(322100), ResourceManager.GetObject(StringDecoder.Decode(322114), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322128)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search_Next() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322142)))) Then
                    resourceDict.Add(StringDecoder.Decode(322168), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(322194), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322220)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property form_resize() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322246)))) Then
                    resourceDict.Add(StringDecoder.Decode(322272), ResourceManager.GetObject(StringDecoder.Decode(322298), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322324)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_slide_active_bg() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322350)))) Then
                    resourceDict.Add(StringDecoder.Decode(322392), ResourceManager.GetObject(StringDecoder.Decode(322434), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322476)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_install() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322518)))) Then
                    resourceDict.Add(StringDecoder.Decode(322550), ResourceManager.GetObject(StringDecoder.Decode(322582), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322614)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property f_dgv_Pause() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322646)))) Then
                    resourceDict.Add(StringDecoder.Decode(322672), ResourceManager.GetObject(StringDecoder.Decode(322698), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322724)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_software() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322750)))) Then
                    resourceDict.Add(StringDecoder.Decode(322788), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(322826), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322864)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_shortcut_Folder() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322902)))) Then
                    resourceDict.Add(StringDecoder.Decode(322942), ResourceManager.GetObject(StringDecoder.Decode(322982), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323022)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FM_Ringtone() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323062)))) Then
                    resourceDict.Add(StringDecoder.Decode(323088), ResourceManager.GetObject(StringDecoder.Decode(323114), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323140)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_filemanager() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323166)))) Then
                    resourceDict.Add(StringDecoder.Decode(323210), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323254), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323298)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_album_search() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323342)))) Then
                    resourceDict.Add(StringDecoder.Decode(323384), ResourceManager.GetObject(StringDecoder.Decode(323426), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323468)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property f_Stop() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323510)))) Then
                    resourceDict.Add(StringDecoder.Decode(323526), ResourceManager.GetObject(StringDecoder.Decode(323542), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323558)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_split() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323574)))) Then
                    resourceDict.Add(StringDecoder.Decode(323596), My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323618), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323640)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_camera() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323662)))) Then
                    resourceDict.Add(StringDecoder.Decode(323686), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323710), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323734)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_basicmusic_cancel() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323758)))) Then
                    resourceDict.Add(StringDecoder.Decode(323810), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323862), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323914)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sinaTLog1() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323966)))) Then
                    resourceDict.Add(StringDecoder.Decode(323988), ResourceManager.GetObject(StringDecoder.Decode(324010), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(324032)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
