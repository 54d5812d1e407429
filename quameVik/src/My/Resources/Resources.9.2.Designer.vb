Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property file_copy_button() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315814))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315814), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315814), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315814)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_music() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315950))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315950), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315950), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(315950)),System.Drawing.Bitmap)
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

        Friend ReadOnly Property lrc_split() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316242))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316242), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316242), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316242)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property f_ButtonBg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316334))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316334), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316334), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316334)),System.Drawing.Bitmap)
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

        Friend ReadOnly Property icon_weibo() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316590))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316590), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316590), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316590)),System.Drawing.Bitmap)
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

        Friend ReadOnly Property mini_player_random() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316830))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316830), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316830), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(316830)),System.Drawing.Bitmap)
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

        Friend ReadOnly Property apps_progress_Value() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317290))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317290), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317290), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317290)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_edit() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317418))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317418), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317418), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317418)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_collapse_check() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317550))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317550), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317550), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317550)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MainSpliter() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317690))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317690), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317690), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317690)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property song_playing() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317798))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317798), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317798), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(317798)),System.Drawing.Bitmap)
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

        Friend ReadOnly Property sinaTLog2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318618))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318618), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318618), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318618)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property song_lyric_LRC() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318726))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318726), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318726), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(318726)),System.Drawing.Bitmap)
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

        Friend ReadOnly Property MusicImport_BigFolder() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319138))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319138), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319138), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319138)),System.Drawing.Bitmap)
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

        Friend ReadOnly Property panel_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319518))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319518), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319518), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319518)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property colPlay() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319594))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319594), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319594), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319594)),System.Drawing.Bitmap)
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

        Friend ReadOnly Property switch_right_unchecked() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319886))) Then
                    resourceDict.Add(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319886), ResourceManager.GetObject(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319886), resourceCulture))
                End If
                Return CType(resourceDict(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(319886)),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
