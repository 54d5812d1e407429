Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property FileManage_Txt_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Txt_24") Then
                    resourceDict.Add("FileManage_Txt_24", My.Resources.ResourceManager.GetObject("FileManage_Txt_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Txt_24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Video_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Video_24") Then
                    resourceDict.Add("FileManage_Video_24", ResourceManager.GetObject("FileManage_Video_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Video_24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Word_24() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Word_24") Then
                    resourceDict.Add("FileManage_Word_24", ResourceManager.GetObject("FileManage_Word_24", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Word_24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Excel_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Excel_16") Then
                    resourceDict.Add("FileManage_Excel_16", ResourceManager.GetObject("FileManage_Excel_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Excel_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Excel_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Excel_75") Then
                    resourceDict.Add("FileManage_Excel_75", ResourceManager.GetObject("FileManage_Excel_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Excel_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Pdf_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Pdf_16") Then
                    resourceDict.Add("FileManage_Pdf_16", ResourceManager.GetObject("FileManage_Pdf_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Pdf_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Pdf_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Pdf_75") Then
                    resourceDict.Add("FileManage_Pdf_75", ResourceManager.GetObject("FileManage_Pdf_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Pdf_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Ppt_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Ppt_16") Then
                    resourceDict.Add("FileManage_Ppt_16", ResourceManager.GetObject("FileManage_Ppt_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Ppt_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Ppt_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Ppt_75") Then
                    resourceDict.Add("FileManage_Ppt_75", ResourceManager.GetObject("FileManage_Ppt_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Ppt_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Txt_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Txt_16") Then
                    resourceDict.Add("FileManage_Txt_16", ResourceManager.GetObject("FileManage_Txt_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Txt_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Txt_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Txt_75") Then
                    resourceDict.Add("FileManage_Txt_75", CType(My.Resources.ResourceManager.GetObject("FileManage_Txt_75", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("FileManage_Txt_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Video_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Video_16") Then
                    resourceDict.Add("FileManage_Video_16", ResourceManager.GetObject("FileManage_Video_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Video_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Video_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Video_75") Then
                    resourceDict.Add("FileManage_Video_75", ResourceManager.GetObject("FileManage_Video_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Video_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Word_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Word_16") Then
                    resourceDict.Add("FileManage_Word_16", ResourceManager.GetObject("FileManage_Word_16", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Word_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_Word_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_Word_75") Then
                    resourceDict.Add("FileManage_Word_75", My.Resources.ResourceManager.GetObject("FileManage_Word_75", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_Word_75"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_oPlayer() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_oPlayer") Then
                    resourceDict.Add("FileManage_oPlayer", ResourceManager.GetObject("FileManage_oPlayer", resourceCulture))
                End If
                Return CType(resourceDict("FileManage_oPlayer"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileManage_oPlayer_Large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("FileManage_oPlayer_Large") Then
                    resourceDict.Add("FileManage_oPlayer_Large", CType(My.Resources.ResourceManager.GetObject("FileManage_oPlayer_Large", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("FileManage_oPlayer_Large"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_info_mgr() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("tvw_info_mgr") Then
                    resourceDict.Add("tvw_info_mgr", ResourceManager.GetObject("tvw_info_mgr", resourceCulture))
                End If
                Return CType(resourceDict("tvw_info_mgr"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property localvideo_icon_nullalbum() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("localvideo_icon_nullalbum") Then
                    resourceDict.Add("localvideo_icon_nullalbum", ResourceManager.GetObject("localvideo_icon_nullalbum", resourceCulture))
                End If
                Return CType(resourceDict("localvideo_icon_nullalbum"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property localvideo_icon_mousehover() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("localvideo_icon_mousehover") Then
                    resourceDict.Add("localvideo_icon_mousehover", ResourceManager.GetObject("localvideo_icon_mousehover", resourceCulture))
                End If
                Return CType(resourceDict("localvideo_icon_mousehover"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property localvideo_icon_mouseleave() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("localvideo_icon_mouseleave") Then
                    resourceDict.Add("localvideo_icon_mouseleave", CType(My.Resources.ResourceManager.GetObject("localvideo_icon_mouseleave", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("localvideo_icon_mouseleave"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Download_Video_Icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("Download_Video_Icon") Then
                    resourceDict.Add("Download_Video_Icon", ResourceManager.GetObject("Download_Video_Icon", resourceCulture))
                End If
                Return CType(resourceDict("Download_Video_Icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property localvideo_icon_big() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("localvideo_icon_big") Then
                    resourceDict.Add("localvideo_icon_big", ResourceManager.GetObject("localvideo_icon_big", resourceCulture))
                End If
                Return CType(resourceDict("localvideo_icon_big"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_video() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("download_video") Then
                    resourceDict.Add("download_video", ResourceManager.GetObject("download_video", resourceCulture))
                End If
                Return CType(resourceDict("download_video"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_icon_select_bycategory() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_icon_select_bycategory") Then
                    resourceDict.Add("button_icon_select_bycategory", My.Resources.ResourceManager.GetObject("button_icon_select_bycategory", resourceCulture))
                End If
                Return CType(resourceDict("button_icon_select_bycategory"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_icon_select_bydate() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_icon_select_bydate") Then
                    resourceDict.Add("button_icon_select_bydate", ResourceManager.GetObject("button_icon_select_bydate", resourceCulture))
                End If
                Return CType(resourceDict("button_icon_select_bydate"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_icon_unselect_bycategory() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_icon_unselect_bycategory") Then
                    resourceDict.Add("button_icon_unselect_bycategory", ResourceManager.GetObject("button_icon_unselect_bycategory", resourceCulture))
                End If
                Return CType(resourceDict("button_icon_unselect_bycategory"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_icon_unselect_bydate() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("button_icon_unselect_bydate") Then
                    resourceDict.Add("button_icon_unselect_bydate", My.Resources.ResourceManager.GetObject("button_icon_unselect_bydate", resourceCulture))
                End If
                Return CType(resourceDict("button_icon_unselect_bydate"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property visitingcard_icon() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("visitingcard_icon") Then
                    resourceDict.Add("visitingcard_icon", ResourceManager.GetObject("visitingcard_icon", resourceCulture))
                End If
                Return CType(resourceDict("visitingcard_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bg_message() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("bg_message") Then
                    resourceDict.Add("bg_message", ResourceManager.GetObject("bg_message", resourceCulture))
                End If
                Return CType(resourceDict("bg_message"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_error() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_error") Then
                    resourceDict.Add("icon_error", ResourceManager.GetObject("icon_error", resourceCulture))
                End If
                Return CType(resourceDict("icon_error"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_ok() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_ok") Then
                    resourceDict.Add("icon_ok", CType(My.Resources.ResourceManager.GetObject("icon_ok", resourceCulture), System.Drawing.Bitmap))
                End If
                Return CType(resourceDict("icon_ok"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_note() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("tvw_note") Then
                    resourceDict.Add("tvw_note", ResourceManager.GetObject("tvw_note", resourceCulture))
                End If
                Return CType(resourceDict("tvw_note"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
