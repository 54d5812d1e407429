Imports StringProtection

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources

        Friend ReadOnly Property TreeNode_movie() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320046)))) Then
                    resourceDict.Add(StringDecoder.Decode(320046), ResourceManager.GetObject(StringDecoder.Decode(320046), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320046)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pkg_pxl() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320146)))) Then
                    resourceDict.Add(StringDecoder.Decode(320146), ResourceManager.GetObject(StringDecoder.Decode(320146), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320146)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property lrc_play() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320574)))) Then
                    resourceDict.Add(StringDecoder.Decode(320574), ResourceManager.GetObject(StringDecoder.Decode(320574), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320574)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_reselect() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320682)))) Then
                    resourceDict.Add(StringDecoder.Decode(320682), ResourceManager.GetObject(StringDecoder.Decode(320682), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320682)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property lrc_zoomin() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(320950)))) Then
                    resourceDict.Add(StringDecoder.Decode(320950), ResourceManager.GetObject(StringDecoder.Decode(320950), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(320950)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property box_bg() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321174)))) Then
                    resourceDict.Add(StringDecoder.Decode(321174), ResourceManager.GetObject(StringDecoder.Decode(321174), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321174)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property battery_selected() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321278)))) Then
                    resourceDict.Add(StringDecoder.Decode(321278), ResourceManager.GetObject(StringDecoder.Decode(321278), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321278)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property iPhoneApp_update() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321574)))) Then
                    resourceDict.Add(StringDecoder.Decode(321574), ResourceManager.GetObject(StringDecoder.Decode(321574), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321574)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welmero_icon_16() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321710)))) Then
                    resourceDict.Add(StringDecoder.Decode(321710), ResourceManager.GetObject(StringDecoder.Decode(321710), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321710)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_notice() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321826)))) Then
                    resourceDict.Add(StringDecoder.Decode(321826), ResourceManager.GetObject(StringDecoder.Decode(321826), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321826)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MusicImport_RemoveFolder() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321982)))) Then
                    resourceDict.Add(StringDecoder.Decode(321982), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(321982), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321982)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search_Next() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322194)))) Then
                    resourceDict.Add(StringDecoder.Decode(322194), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(322194), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322194)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property app_slide_active_bg() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322434)))) Then
                    resourceDict.Add(StringDecoder.Decode(322434), ResourceManager.GetObject(StringDecoder.Decode(322434), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322434)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property f_dgv_Pause() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(322698)))) Then
                    resourceDict.Add(StringDecoder.Decode(322698), ResourceManager.GetObject(StringDecoder.Decode(322698), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(322698)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property TreeNode_filemanager() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323254)))) Then
                    resourceDict.Add(StringDecoder.Decode(323254), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323254), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323254)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property f_Stop() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323542)))) Then
                    resourceDict.Add(StringDecoder.Decode(323542), ResourceManager.GetObject(StringDecoder.Decode(323542), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323542)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property tvw_camera() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(323710)))) Then
                    resourceDict.Add(StringDecoder.Decode(323710), CType(My.Resources.Resources.ResourceManager.GetObject(StringDecoder.Decode(323710), resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict(StringDecoder.Decode(323710)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property sinaTLog1() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(324010)))) Then
                    resourceDict.Add(StringDecoder.Decode(324010), ResourceManager.GetObject(StringDecoder.Decode(324010), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(324010)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
