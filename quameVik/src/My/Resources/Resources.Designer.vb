Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Partial Friend Module Resources
        
        Private resourceDict As System.Collections.Generic.Dictionary(Of String, Object) = New System.Collections.Generic.Dictionary(Of String, Object)
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("quameVik.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
                resourceDict.Clear()
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_installous_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_installous_large") Then
                    resourceDict.Add("file_installous_large", ResourceManager.GetObject("file_installous_large", resourceCulture))
                End If
                Return CType(resourceDict("file_installous_large"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_note() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more_note") Then
                    resourceDict.Add("more_note", ResourceManager.GetObject("more_note", resourceCulture))
                End If
                Return CType(resourceDict("more_note"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logo_13() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("logo_13") Then
                    resourceDict.Add("logo_13", ResourceManager.GetObject("logo_13", resourceCulture))
                End If
                Return CType(resourceDict("logo_13"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property screenshot_btn_4_refresh() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("screenshot_btn_4_refresh") Then
                    resourceDict.Add("screenshot_btn_4_refresh", ResourceManager.GetObject("screenshot_btn_4_refresh", resourceCulture))
                End If
                Return CType(resourceDict("screenshot_btn_4_refresh"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_ring_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more_ring_light") Then
                    resourceDict.Add("more_ring_light", ResourceManager.GetObject("more_ring_light", resourceCulture))
                End If
                Return CType(resourceDict("more_ring_light"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property split() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("split") Then
                    resourceDict.Add("split", ResourceManager.GetObject("split", resourceCulture))
                End If
                Return CType(resourceDict("split"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dgv_craked() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("dgv_craked") Then
                    resourceDict.Add("dgv_craked", ResourceManager.GetObject("dgv_craked", resourceCulture))
                End If
                Return CType(resourceDict("dgv_craked"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_tui() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more_tui") Then
                    resourceDict.Add("more_tui", ResourceManager.GetObject("more_tui", resourceCulture))
                End If
                Return CType(resourceDict("more_tui"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_documents_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_documents_small") Then
                    resourceDict.Add("file_documents_small", ResourceManager.GetObject("file_documents_small", resourceCulture))
                End If
                Return CType(resourceDict("file_documents_small"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_del() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_del") Then
                    resourceDict.Add("icon_del", ResourceManager.GetObject("icon_del", resourceCulture))
                End If
                Return CType(resourceDict("icon_del"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property more_musicvideo_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("more_musicvideo_light") Then
                    resourceDict.Add("more_musicvideo_light", ResourceManager.GetObject("more_musicvideo_light", resourceCulture))
                End If
                Return CType(resourceDict("more_musicvideo_light"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_stop_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_stop_4") Then
                    resourceDict.Add("btn_stop_4", ResourceManager.GetObject("btn_stop_4", resourceCulture))
                End If
                Return CType(resourceDict("btn_stop_4"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_icon_usb() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("welcome_icon_usb") Then
                    resourceDict.Add("welcome_icon_usb", ResourceManager.GetObject("welcome_icon_usb", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_usb"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property download_downloading() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("download_downloading") Then
                    resourceDict.Add("download_downloading", ResourceManager.GetObject("download_downloading", resourceCulture))
                End If
                Return CType(resourceDict("download_downloading"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_pic_usb_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("welcome_pic_usb_large") Then
                    resourceDict.Add("welcome_pic_usb_large", ResourceManager.GetObject("welcome_pic_usb_large", resourceCulture))
                End If
                Return CType(resourceDict("welcome_pic_usb_large"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPhone3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iPhone3") Then
                    resourceDict.Add("d_iPhone3", ResourceManager.GetObject("d_iPhone3", resourceCulture))
                End If
                Return CType(resourceDict("d_iPhone3"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_4_refresh() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_4_refresh") Then
                    resourceDict.Add("btn_4_refresh", ResourceManager.GetObject("btn_4_refresh", resourceCulture))
                End If
                Return CType(resourceDict("btn_4_refresh"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_icon_wifi_h() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("welcome_icon_wifi_h") Then
                    resourceDict.Add("welcome_icon_wifi_h", ResourceManager.GetObject("welcome_icon_wifi_h", resourceCulture))
                End If
                Return CType(resourceDict("welcome_icon_wifi_h"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property welcome_gif_error() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("welcome_gif_error") Then
                    resourceDict.Add("welcome_gif_error", ResourceManager.GetObject("welcome_gif_error", resourceCulture))
                End If
                Return CType(resourceDict("welcome_gif_error"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_3_goto() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("btn_3_goto") Then
                    resourceDict.Add("btn_3_goto", ResourceManager.GetObject("btn_3_goto", resourceCulture))
                End If
                Return CType(resourceDict("btn_3_goto"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property top_ringtone() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("top_ringtone") Then
                    resourceDict.Add("top_ringtone", ResourceManager.GetObject("top_ringtone", resourceCulture))
                End If
                Return CType(resourceDict("top_ringtone"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_file_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_file_large") Then
                    resourceDict.Add("file_file_large", ResourceManager.GetObject("file_file_large", resourceCulture))
                End If
                Return CType(resourceDict("file_file_large"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tool_notify_background() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("tool_notify_background") Then
                    resourceDict.Add("tool_notify_background", ResourceManager.GetObject("tool_notify_background", resourceCulture))
                End If
                Return CType(resourceDict("tool_notify_background"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_btn_myfavorite() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_btn_myfavorite") Then
                    resourceDict.Add("file_btn_myfavorite", ResourceManager.GetObject("file_btn_myfavorite", resourceCulture))
                End If
                Return CType(resourceDict("file_btn_myfavorite"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_Screen_cover() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("icon_Screen_cover") Then
                    resourceDict.Add("icon_Screen_cover", ResourceManager.GetObject("icon_Screen_cover", resourceCulture))
                End If
                Return CType(resourceDict("icon_Screen_cover"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_cydia_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("file_cydia_large") Then
                    resourceDict.Add("file_cydia_large", ResourceManager.GetObject("file_cydia_large", resourceCulture))
                End If
                Return CType(resourceDict("file_cydia_large"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property frm_bg_blank() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("frm_bg_blank") Then
                    resourceDict.Add("frm_bg_blank", ResourceManager.GetObject("frm_bg_blank", resourceCulture))
                End If
                Return CType(resourceDict("frm_bg_blank"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPhone4_w() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iPhone4_w") Then
                    resourceDict.Add("d_iPhone4_w", ResourceManager.GetObject("d_iPhone4_w", resourceCulture))
                End If
                Return CType(resourceDict("d_iPhone4_w"),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
