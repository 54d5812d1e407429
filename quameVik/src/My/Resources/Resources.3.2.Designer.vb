Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property player_vol() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("player_vol"))) Then
                    My.Resources.resourceDict.Add("player_vol", My.Resources.ResourceManager.GetObject("player_vol", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("player_vol"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property down_price() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("down_price"))) Then
                    My.Resources.resourceDict.Add("down_price", My.Resources.ResourceManager.GetObject("down_price", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("down_price"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting010() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("ProgressWaitting010"))) Then
                    My.Resources.resourceDict.Add("ProgressWaitting010", My.Resources.ResourceManager.GetObject("ProgressWaitting010", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("ProgressWaitting010"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_baseinfo_blank() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("music_baseinfo_blank"))) Then
                    My.Resources.resourceDict.Add("music_baseinfo_blank", My.Resources.ResourceManager.GetObject("music_baseinfo_blank", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("music_baseinfo_blank"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_mousedown() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("button_mousedown"))) Then
                    My.Resources.resourceDict.Add("button_mousedown", CType(My.Resources.ResourceManager.GetObject("button_mousedown", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("button_mousedown"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting009() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("ProgressWaitting009"))) Then
                    My.Resources.resourceDict.Add("ProgressWaitting009", CType(Global.My.Resources.Resources.ResourceManager.GetObject("ProgressWaitting009", Global.My.Resources.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("ProgressWaitting009"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search_Close_ThreeState() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("Search_Close_ThreeState"))) Then
                    My.Resources.resourceDict.Add("Search_Close_ThreeState", My.Resources.ResourceManager.GetObject("Search_Close_ThreeState", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("Search_Close_ThreeState"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property battery_unselected() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("battery_unselected"))) Then
                    My.Resources.resourceDict.Add("battery_unselected", My.Resources.ResourceManager.GetObject("battery_unselected", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("battery_unselected"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_btn_leave() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("lrc_btn_leave"))) Then
                    My.Resources.resourceDict.Add("lrc_btn_leave", My.Resources.ResourceManager.GetObject("lrc_btn_leave", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("lrc_btn_leave"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property f_dgv_Fail() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("f_dgv_Fail"))) Then
                    My.Resources.resourceDict.Add("f_dgv_Fail", CType(My.Resources.ResourceManager.GetObject("f_dgv_Fail", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("f_dgv_Fail"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property music_baseinfo_background2() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("music_baseinfo_background2"))) Then
                    My.Resources.resourceDict.Add("music_baseinfo_background2", CType(My.Resources.ResourceManager.GetObject("music_baseinfo_background2", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("music_baseinfo_background2"),System.Drawing.Bitmap)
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

        Friend ReadOnly Property TreeNode_TVShow() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_TVShow"))) Then
                    My.Resources.resourceDict.Add("TreeNode_TVShow", My.Resources.ResourceManager.GetObject("TreeNode_TVShow", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_TVShow"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_wallpaper() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("tvw_wallpaper"))) Then
                    My.Resources.resourceDict.Add("tvw_wallpaper", CType(My.Resources.ResourceManager.GetObject("tvw_wallpaper", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("tvw_wallpaper"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property deviceTip() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("deviceTip"))) Then
                    My.Resources.resourceDict.Add("deviceTip", My.Resources.ResourceManager.GetObject("deviceTip", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("deviceTip"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_mini2normal() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("btn_mini2normal"))) Then
                    My.Resources.resourceDict.Add("btn_mini2normal", My.Resources.ResourceManager.GetObject("btn_mini2normal", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("btn_mini2normal"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_radio() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_radio"))) Then
                    My.Resources.resourceDict.Add("TreeNode_radio", My.Resources.ResourceManager.GetObject("TreeNode_radio", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_radio"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProgressWaitting008() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("ProgressWaitting008"))) Then
                    My.Resources.resourceDict.Add("ProgressWaitting008", CType(My.Resources.ResourceManager.GetObject("ProgressWaitting008", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("ProgressWaitting008"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property authority_user() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("authority_user"))) Then
                    My.Resources.resourceDict.Add("authority_user", My.Resources.ResourceManager.GetObject("authority_user", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("authority_user"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_kuwo() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_kuwo"))) Then
                    My.Resources.resourceDict.Add("TreeNode_kuwo", CType(My.Resources.ResourceManager.GetObject("TreeNode_kuwo", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_kuwo"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property question_tip() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("question_tip"))) Then
                    My.Resources.resourceDict.Add("question_tip", My.Resources.ResourceManager.GetObject("question_tip", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("question_tip"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lrc_color() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("lrc_color"))) Then
                    My.Resources.resourceDict.Add("lrc_color", CType(My.Resources.ResourceManager.GetObject("lrc_color", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("lrc_color"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_AudioBook() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_AudioBook"))) Then
                    My.Resources.resourceDict.Add("TreeNode_AudioBook", CType(My.Resources.ResourceManager.GetObject("TreeNode_AudioBook", My.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_AudioBook"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property switch_right_checked() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("switch_right_checked"))) Then
                    My.Resources.resourceDict.Add("switch_right_checked", My.Resources.ResourceManager.GetObject("switch_right_checked", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("switch_right_checked"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_kugoo() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_kugoo"))) Then
                    My.Resources.resourceDict.Add("TreeNode_kugoo", My.Resources.ResourceManager.GetObject("TreeNode_kugoo", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_kugoo"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MusicImport_Folder() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("MusicImport_Folder"))) Then
                    My.Resources.resourceDict.Add("MusicImport_Folder", My.Resources.ResourceManager.GetObject("MusicImport_Folder", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("MusicImport_Folder"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_add() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("button_add"))) Then
                    My.Resources.resourceDict.Add("button_add", CType(Global.My.Resources.Resources.ResourceManager.GetObject("button_add", Global.My.Resources.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("button_add"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_FamilysubSharing() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_FamilysubSharing"))) Then
                    My.Resources.resourceDict.Add("TreeNode_FamilysubSharing", CType(Global.My.Resources.Resources.ResourceManager.GetObject("TreeNode_FamilysubSharing", Global.My.Resources.Resources.resourceCulture),System.Drawing.Bitmap))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_FamilysubSharing"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_basicmusic_ok() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("button_basicmusic_ok"))) Then
                    My.Resources.resourceDict.Add("button_basicmusic_ok", My.Resources.ResourceManager.GetObject("button_basicmusic_ok", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("button_basicmusic_ok"),System.Drawing.Bitmap)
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

        Friend ReadOnly Property TreeNode_iPhone() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_iPhone"))) Then
                    My.Resources.resourceDict.Add("TreeNode_iPhone", My.Resources.ResourceManager.GetObject("TreeNode_iPhone", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_iPhone"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeNode_RecentPlay() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("TreeNode_RecentPlay"))) Then
                    My.Resources.resourceDict.Add("TreeNode_RecentPlay", My.Resources.ResourceManager.GetObject("TreeNode_RecentPlay", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("TreeNode_RecentPlay"),System.Drawing.Bitmap)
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
    End Module
End Namespace
