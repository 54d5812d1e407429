Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property tvw_update_2() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tvw_update_2")) Then
                    resourceDict.Add("tvw_update_2", Global.My.Resources.ResourceManager.GetObject("tvw_update_2", resourceCulture))
                End If
                Return CType(resourceDict("tvw_update_2"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property top_default() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_default")) Then
                    resourceDict.Add("top_default", Global.My.Resources.ResourceManager.GetObject("top_default", resourceCulture))
                End If
                Return CType(resourceDict("top_default"),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property notify_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("notify_bg")) Then
                    resourceDict.Add("notify_bg", Global.My.Resources.ResourceManager.GetObject("notify_bg", resourceCulture))
                End If
                Return CType(resourceDict("notify_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ipcc_iPad_Unicom_Default() As Byte()
            Get
                If Not (resourceDict.ContainsKey("ipcc_iPad_Unicom_Default")) Then
                    resourceDict.Add("ipcc_iPad_Unicom_Default", CType(CType(Global.My.Resources.ResourceManager.GetObject("ipcc_iPad_Unicom_Default", resourceCulture),Byte()),Byte()))
                End If
                Return CType(resourceDict("ipcc_iPad_Unicom_Default"),Byte())
            End Get
        End Property
        
        Friend ReadOnly Property login_down_price() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("login_down_price")) Then
                    resourceDict.Add("login_down_price", Global.My.Resources.ResourceManager.GetObject("login_down_price", resourceCulture))
                End If
                Return CType(resourceDict("login_down_price"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_top_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("nav_top_bg")) Then
                    resourceDict.Add("nav_top_bg", Global.My.Resources.ResourceManager.GetObject("nav_top_bg", resourceCulture))
                End If
                Return CType(resourceDict("nav_top_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property welcome_icon_usb_conn() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welcome_icon_usb_conn")) Then
                    resourceDict.Add("welcome_icon_usb_conn", Global.My.Resources.ResourceManager.GetObject("welcome_icon_usb_conn", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_usb_conn"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property welmero_upgrade_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welmero_upgrade_bg")) Then
                    resourceDict.Add("welmero_upgrade_bg", Global.My.Resources.ResourceManager.GetObject("welmero_upgrade_bg", resourceCulture))
                End If
                Return CType(resourceDict("welmero_upgrade_bg"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_error_14() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_error_14")) Then
                    resourceDict.Add("icon_error_14", CType(Global.My.Resources.ResourceManager.GetObject("icon_error_14", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_error_14"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property app_info() As String
            Get
                If Not (resourceDict.ContainsKey("app_info")) Then
                    resourceDict.Add("app_info", Global.My.Resources.ResourceManager.GetObject("app_info", resourceCulture))
                End If
                Return CType(resourceDict("app_info"),String)
            End Get
        End Property
        
        Friend ReadOnly Property top_bg_select_h() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("top_bg_select_h")) Then
                    resourceDict.Add("top_bg_select_h", Global.My.Resources.ResourceManager.GetObject("top_bg_select_h", resourceCulture))
                End If
                Return CType(resourceDict("top_bg_select_h"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property dgv_4_delete() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("dgv_4_delete")) Then
                    resourceDict.Add("dgv_4_delete", Global.My.Resources.ResourceManager.GetObject("dgv_4_delete", resourceCulture))
                End If
                Return CType(resourceDict("dgv_4_delete"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_triangle_top() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("icon_triangle_top")) Then
                    resourceDict.Add("icon_triangle_top", Global.My.Resources.ResourceManager.GetObject("icon_triangle_top", resourceCulture))
                End If
                Return CType(resourceDict("icon_triangle_top"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_viewlist_unchecked() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_viewlist_unchecked")) Then
                    resourceDict.Add("btn_viewlist_unchecked", CType(Global.My.Resources.ResourceManager.GetObject("btn_viewlist_unchecked", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("btn_viewlist_unchecked"),System.Drawing.Bitmap)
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
        
        Friend ReadOnly Property welmero_bg_32() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welmero_bg_32")) Then
                    resourceDict.Add("welmero_bg_32", Global.My.Resources.ResourceManager.GetObject("welmero_bg_32", resourceCulture))
                End If
                Return CType(resourceDict("welmero_bg_32"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ipcc_iPad_Unicom_Payload() As Byte()
            Get
                If Not (resourceDict.ContainsKey("ipcc_iPad_Unicom_Payload")) Then
                    resourceDict.Add("ipcc_iPad_Unicom_Payload", Global.My.Resources.ResourceManager.GetObject("ipcc_iPad_Unicom_Payload", resourceCulture))
                End If
                Return CType(resourceDict("ipcc_iPad_Unicom_Payload"),Byte())
            End Get
        End Property
        
        Friend ReadOnly Property btn_filter() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_filter")) Then
                    resourceDict.Add("btn_filter", Global.My.Resources.ResourceManager.GetObject("btn_filter", resourceCulture))
                End If
                Return CType(resourceDict("btn_filter"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_4_gary() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("btn_4_gary")) Then
                    resourceDict.Add("btn_4_gary", Global.My.Resources.ResourceManager.GetObject("btn_4_gary", resourceCulture))
                End If
                Return CType(resourceDict("btn_4_gary"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tool_carrier_arraw() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tool_carrier_arraw")) Then
                    resourceDict.Add("tool_carrier_arraw", Global.My.Resources.ResourceManager.GetObject("tool_carrier_arraw", resourceCulture))
                End If
                Return CType(resourceDict("tool_carrier_arraw"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tool_label_message() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tool_label_message")) Then
                    resourceDict.Add("tool_label_message", CType(Global.My.Resources.ResourceManager.GetObject("tool_label_message", resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("tool_label_message"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property quameVik_check1() As System.Drawing.Icon
            Get
                If Not (resourceDict.ContainsKey("quameVik_check1")) Then
                    resourceDict.Add("quameVik_check1", Global.My.Resources.ResourceManager.GetObject("quameVik_check1", resourceCulture))
                End If
                Return CType(resourceDict("quameVik_check1"),System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property quameVik_check2() As System.Drawing.Icon
            Get
                If Not (resourceDict.ContainsKey("quameVik_check2")) Then
                    resourceDict.Add("quameVik_check2", Global.My.Resources.ResourceManager.GetObject("quameVik_check2", resourceCulture))
                End If
                Return CType(resourceDict("quameVik_check2"),System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property quameVik_check3() As System.Drawing.Icon
            Get
                If Not (resourceDict.ContainsKey("quameVik_check3")) Then
                    resourceDict.Add("quameVik_check3", CType(Global.My.Resources.ResourceManager.GetObject("quameVik_check3", resourceCulture),System.Drawing.Icon))
                End If
                Return CType(resourceDict("quameVik_check3"),System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property quameVik_check4() As System.Drawing.Icon
            Get
                If Not (resourceDict.ContainsKey("quameVik_check4")) Then
                    resourceDict.Add("quameVik_check4", CType(Global.My.Resources.ResourceManager.GetObject("quameVik_check4", resourceCulture),System.Drawing.Icon))
                End If
                Return CType(resourceDict("quameVik_check4"),System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property welmero_bg_48() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("welmero_bg_48")) Then
                    resourceDict.Add("welmero_bg_48", Global.My.Resources.ResourceManager.GetObject("welmero_bg_48", resourceCulture))
                End If
                Return CType(resourceDict("welmero_bg_48"),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property summary_tuiinstall() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_tuiinstall")) Then
                    resourceDict.Add("summary_tuiinstall", Global.My.Resources.ResourceManager.GetObject("summary_tuiinstall", resourceCulture))
                End If
                Return CType(resourceDict("summary_tuiinstall"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
