Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_tui_bg() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_tui_bg") = false) Then
                    resourceDict.Add("apps_tui_bg", ResourceManager.GetObject("apps_tui_bg", resourceCulture))
                End If
                Return CType(resourceDict("apps_tui_bg"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_tui_install() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_tui_install") = false) Then
                    resourceDict.Add("apps_tui_install", ResourceManager.GetObject("apps_tui_install", resourceCulture))
                End If
                Return CType(resourceDict("apps_tui_install"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_tui_logo() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_tui_logo") = false) Then
                    resourceDict.Add("apps_tui_logo", My.Resources.ResourceManager.GetObject("apps_tui_logo", resourceCulture))
                End If
                Return CType(resourceDict("apps_tui_logo"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apps_tui_recommend() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("apps_tui_recommend") = false) Then
                    resourceDict.Add("apps_tui_recommend", My.Resources.ResourceManager.GetObject("apps_tui_recommend", resourceCulture))
                End If
                Return CType(resourceDict("apps_tui_recommend"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeviceGuide_Backgroud() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("DeviceGuide_Backgroud") = false) Then
                    resourceDict.Add("DeviceGuide_Backgroud", My.Resources.ResourceManager.GetObject("DeviceGuide_Backgroud", resourceCulture))
                End If
                Return CType(resourceDict("DeviceGuide_Backgroud"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeviceGuide_ConnectDevice() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("DeviceGuide_ConnectDevice") = false) Then
                    resourceDict.Add("DeviceGuide_ConnectDevice", ResourceManager.GetObject("DeviceGuide_ConnectDevice", resourceCulture))
                End If
                Return CType(resourceDict("DeviceGuide_ConnectDevice"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeviceGuide_DevicePhoto() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("DeviceGuide_DevicePhoto") = false) Then
                    resourceDict.Add("DeviceGuide_DevicePhoto", My.Resources.ResourceManager.GetObject("DeviceGuide_DevicePhoto", resourceCulture))
                End If
                Return CType(resourceDict("DeviceGuide_DevicePhoto"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeviceGuide_InstallIOS() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("DeviceGuide_InstallIOS") = false) Then
                    resourceDict.Add("DeviceGuide_InstallIOS", Global.My.Resources.ResourceManager.GetObject("DeviceGuide_InstallIOS", resourceCulture))
                End If
                Return CType(resourceDict("DeviceGuide_InstallIOS"),System.Drawing.Bitmap)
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
        Friend ReadOnly Property treeview_Backgroundimage() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("treeview_Backgroundimage") = false) Then
                    resourceDict.Add("treeview_Backgroundimage", My.Resources.ResourceManager.GetObject("treeview_Backgroundimage", resourceCulture))
                End If
                Return CType(resourceDict("treeview_Backgroundimage"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_deviceName_cancel() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("button_deviceName_cancel") = false) Then
                    resourceDict.Add("button_deviceName_cancel", ResourceManager.GetObject("button_deviceName_cancel", resourceCulture))
                End If
                Return CType(resourceDict("button_deviceName_cancel"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_deviceName_edit() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("button_deviceName_edit") = false) Then
                    resourceDict.Add("button_deviceName_edit", Global.My.Resources.ResourceManager.GetObject("button_deviceName_edit", resourceCulture))
                End If
                Return CType(resourceDict("button_deviceName_edit"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_deviceName_OK() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("button_deviceName_OK") = false) Then
                    resourceDict.Add("button_deviceName_OK", Global.My.Resources.ResourceManager.GetObject("button_deviceName_OK", resourceCulture))
                End If
                Return CType(resourceDict("button_deviceName_OK"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ButtonStyle_Green1() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("ButtonStyle_Green1") = false) Then
                    resourceDict.Add("ButtonStyle_Green1", My.Resources.ResourceManager.GetObject("ButtonStyle_Green1", resourceCulture))
                End If
                Return CType(resourceDict("ButtonStyle_Green1"),System.Drawing.Bitmap)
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
        Friend ReadOnly Property btn_search() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("btn_search") = false) Then
                    resourceDict.Add("btn_search", My.Resources.ResourceManager.GetObject("btn_search", resourceCulture))
                End If
                Return CType(resourceDict("btn_search"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pnl_bg_contact() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("pnl_bg_contact") = false) Then
                    resourceDict.Add("pnl_bg_contact", Global.My.Resources.ResourceManager.GetObject("pnl_bg_contact", resourceCulture))
                End If
                Return CType(resourceDict("pnl_bg_contact"),System.Drawing.Bitmap)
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
    End Module
End Namespace
