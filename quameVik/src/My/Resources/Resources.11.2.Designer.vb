Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property FM_Books() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FM_Books") = False) Then
                    resourceDict.Add("FM_Books", ResourceManager.GetObject("FM_Books", resourceCulture))
                End If
                Return CType(resourceDict("FM_Books"), Bitmap)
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

        Friend ReadOnly Property FM_InstallousLargeIcon() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FM_InstallousLargeIcon") = False) Then
                    resourceDict.Add("FM_InstallousLargeIcon", ResourceManager.GetObject("FM_InstallousLargeIcon", resourceCulture))
                End If
                Return CType(resourceDict("FM_InstallousLargeIcon"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TabPanel_Bar_Background() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("TabPanel_Bar_Background") = False) Then
                    resourceDict.Add("TabPanel_Bar_Background", ResourceManager.GetObject("TabPanel_Bar_Background", resourceCulture))
                End If
                Return CType(resourceDict("TabPanel_Bar_Background"), Bitmap)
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

        Friend ReadOnly Property app_install_background() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("app_install_background") = False) Then
                    resourceDict.Add("app_install_background", ResourceManager.GetObject("app_install_background", resourceCulture))
                End If
                Return CType(resourceDict("app_install_background"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_uninstall() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("button_uninstall") = False) Then
                    resourceDict.Add("button_uninstall", ResourceManager.GetObject("button_uninstall", resourceCulture))
                End If
                Return CType(resourceDict("button_uninstall"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_stop() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("lrc_stop") = False) Then
                    resourceDict.Add("lrc_stop", ResourceManager.GetObject("lrc_stop", resourceCulture))
                End If
                Return CType(resourceDict("lrc_stop"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_baseinfo_Selected_background() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("music_baseinfo_Selected_background") = False) Then
                    resourceDict.Add("music_baseinfo_Selected_background", ResourceManager.GetObject("music_baseinfo_Selected_background", resourceCulture))
                End If
                Return CType(resourceDict("music_baseinfo_Selected_background"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_next_four() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("btn_next_four") = False) Then
                    resourceDict.Add("btn_next_four", ResourceManager.GetObject("btn_next_four", resourceCulture))
                End If
                Return CType(resourceDict("btn_next_four"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Device_CheckSales() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("Device_CheckSales") = False) Then
                    resourceDict.Add("Device_CheckSales", ResourceManager.GetObject("Device_CheckSales", resourceCulture))
                End If
                Return CType(resourceDict("Device_CheckSales"), Bitmap)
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

        Friend ReadOnly Property FM_Installous() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FM_Installous") = False) Then
                    resourceDict.Add("FM_Installous", ResourceManager.GetObject("FM_Installous", resourceCulture))
                End If
                Return CType(resourceDict("FM_Installous"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_searching() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_searching") = False) Then
                    resourceDict.Add("apps_searching", ResourceManager.GetObject("apps_searching", resourceCulture))
                End If
                Return CType(resourceDict("apps_searching"), Bitmap)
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

        Friend ReadOnly Property ProgressWaitting003() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ProgressWaitting003") = False) Then
                    resourceDict.Add("ProgressWaitting003", ResourceManager.GetObject("ProgressWaitting003", resourceCulture))
                End If
                Return CType(resourceDict("ProgressWaitting003"), Bitmap)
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

        Friend ReadOnly Property Download_Music_Icon() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("Download_Music_Icon") = False) Then
                    resourceDict.Add("Download_Music_Icon", ResourceManager.GetObject("Download_Music_Icon", resourceCulture))
                End If
                Return CType(resourceDict("Download_Music_Icon"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_search() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_search") = False) Then
                    resourceDict.Add("apps_search", ResourceManager.GetObject("apps_search", resourceCulture))
                End If
                Return CType(resourceDict("apps_search"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apps_advance_backup() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_advance_backup") = False) Then
                    resourceDict.Add("apps_advance_backup", ResourceManager.GetObject("apps_advance_backup", resourceCulture))
                End If
                Return CType(resourceDict("apps_advance_backup"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting006() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ProgressWaitting006") = False) Then
                    resourceDict.Add("ProgressWaitting006", ResourceManager.GetObject("ProgressWaitting006", resourceCulture))
                End If
                Return CType(resourceDict("ProgressWaitting006"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ButtonStyle1() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ButtonStyle1") = False) Then
                    resourceDict.Add("ButtonStyle1", ResourceManager.GetObject("ButtonStyle1", resourceCulture))
                End If
                Return CType(resourceDict("ButtonStyle1"), Bitmap)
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

        Friend ReadOnly Property music_dynamicinfo_checked_png() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("music_dynamicinfo_checked_png") = False) Then
                    resourceDict.Add("music_dynamicinfo_checked_png", ResourceManager.GetObject("music_dynamicinfo_checked_png", resourceCulture))
                End If
                Return CType(resourceDict("music_dynamicinfo_checked_png"), Bitmap)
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

        Friend ReadOnly Property lrc_previous() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("lrc_previous") = False) Then
                    resourceDict.Add("lrc_previous", ResourceManager.GetObject("lrc_previous", resourceCulture))
                End If
                Return CType(resourceDict("lrc_previous"), Bitmap)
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

        Friend ReadOnly Property FileManage_PlistSaveToPC() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("FileManage_PlistSaveToPC") = False) Then
                    resourceDict.Add("FileManage_PlistSaveToPC", ResourceManager.GetObject("FileManage_PlistSaveToPC", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_PlistSaveToPC"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_close() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("lrc_close") = False) Then
                    resourceDict.Add("lrc_close", ResourceManager.GetObject("lrc_close", resourceCulture))
                End If
                Return CType(resourceDict("lrc_close"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting005() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ProgressWaitting005") = False) Then
                    resourceDict.Add("ProgressWaitting005", ResourceManager.GetObject("ProgressWaitting005", resourceCulture))
                End If
                Return CType(resourceDict("ProgressWaitting005"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property colLrc() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("colLrc") = False) Then
                    resourceDict.Add("colLrc", ResourceManager.GetObject("colLrc", resourceCulture))
                End If
                Return CType(resourceDict("colLrc"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property newFunction_bg() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("newFunction_bg") = False) Then
                    resourceDict.Add("newFunction_bg", ResourceManager.GetObject("newFunction_bg", resourceCulture))
                End If
                Return CType(resourceDict("newFunction_bg"), Bitmap)
            End Get
        End Property
    End Module
End Namespace
