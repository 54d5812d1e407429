Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property summary_app() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(43988)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(43988), ResourceManager.GetObject(StringProtection.StringTable.GetString(43988), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(43988)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_loading_32() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44104)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44104), ResourceManager.GetObject(StringProtection.StringTable.GetString(44104), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44104)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_state() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44224)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44224), ResourceManager.GetObject(StringProtection.StringTable.GetString(44224), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44224)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property summary_photo() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44340)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44340), ResourceManager.GetObject(StringProtection.StringTable.GetString(44340), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44340)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_filesearch_small() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44492)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44492), ResourceManager.GetObject(StringProtection.StringTable.GetString(44492), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44492)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contact_btn_hover() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44660)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44660), ResourceManager.GetObject(StringProtection.StringTable.GetString(44660), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44660)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_myfav_2() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44788)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44788), ResourceManager.GetObject(StringProtection.StringTable.GetString(44788), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44788)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_next() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44888)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44888), ResourceManager.GetObject(StringProtection.StringTable.GetString(44888), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44888)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_photo() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44980)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44980), ResourceManager.GetObject(StringProtection.StringTable.GetString(44980), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44980)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_3G_signal_light() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45112)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45112), ResourceManager.GetObject(StringProtection.StringTable.GetString(45112), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45112)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_flexplayer_47() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45280)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45280), ResourceManager.GetObject(StringProtection.StringTable.GetString(45280), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45280)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_status() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45420)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45420), ResourceManager.GetObject(StringProtection.StringTable.GetString(45420), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45420)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_pic_installibook() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45576)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45576), ResourceManager.GetObject(StringProtection.StringTable.GetString(45576), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45576)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close_app() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45716)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45716), ResourceManager.GetObject(StringProtection.StringTable.GetString(45716), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45716)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_motify_carrier() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45844)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45844), ResourceManager.GetObject(StringProtection.StringTable.GetString(45844), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45844)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_sharing() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45988)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45988), ResourceManager.GetObject(StringProtection.StringTable.GetString(45988), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45988)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_more_light() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46264)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46264), ResourceManager.GetObject(StringProtection.StringTable.GetString(46264), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46264)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_bg_applistbottom() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46420)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46420), ResourceManager.GetObject(StringProtection.StringTable.GetString(46420), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46420)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_filesearch_30() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46592)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46592), ResourceManager.GetObject(StringProtection.StringTable.GetString(46592), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46592)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_filenoexist() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46740)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46740), ResourceManager.GetObject(StringProtection.StringTable.GetString(46740), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46740)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_btn_4_showmore() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46888)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46888), ResourceManager.GetObject(StringProtection.StringTable.GetString(46888), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46888)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_icon_link() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47044)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47044), ResourceManager.GetObject(StringProtection.StringTable.GetString(47044), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47044)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_unchecked() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47180)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47180), ResourceManager.GetObject(StringProtection.StringTable.GetString(47180), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47180)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property quameVik() As System.Drawing.Icon
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47516)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47516), ResourceManager.GetObject(StringProtection.StringTable.GetString(47516), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47516)), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property btn_add_4() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47588)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47588), ResourceManager.GetObject(StringProtection.StringTable.GetString(47588), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47588)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_installous_small() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47724)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47724), ResourceManager.GetObject(StringProtection.StringTable.GetString(47724), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47724)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_fso_background() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47996)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47996), ResourceManager.GetObject(StringProtection.StringTable.GetString(47996), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47996)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
