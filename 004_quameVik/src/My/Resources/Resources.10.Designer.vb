Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property summary_app() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(43936)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(43962), ResourceManager.GetObject(StringProtection.StringTable.GetString(43988), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44014)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gif_loading_32() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44040)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44072), ResourceManager.GetObject(StringProtection.StringTable.GetString(44104), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44136)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_state() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44168)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44196), ResourceManager.GetObject(StringProtection.StringTable.GetString(44224), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44252)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property summary_photo() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44280)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44310), ResourceManager.GetObject(StringProtection.StringTable.GetString(44340), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44370)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_filesearch_small() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44400)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44446), ResourceManager.GetObject(StringProtection.StringTable.GetString(44492), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44538)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contact_btn_hover() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44584)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44622), ResourceManager.GetObject(StringProtection.StringTable.GetString(44660), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44698)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tvw_myfav_2() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44736)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44762), ResourceManager.GetObject(StringProtection.StringTable.GetString(44788), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44814)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_next() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44840)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44864), ResourceManager.GetObject(StringProtection.StringTable.GetString(44888), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44912)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_photo() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44936)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44958), ResourceManager.GetObject(StringProtection.StringTable.GetString(44980), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45002)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_3G_signal_light() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45024)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45068), ResourceManager.GetObject(StringProtection.StringTable.GetString(45112), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45156)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_flexplayer_47() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45200)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45240), ResourceManager.GetObject(StringProtection.StringTable.GetString(45280), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45320)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pnl_bg_status() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45360)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45390), ResourceManager.GetObject(StringProtection.StringTable.GetString(45420), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45450)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_pic_installibook() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45480)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45528), ResourceManager.GetObject(StringProtection.StringTable.GetString(45576), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45624)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close_app() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45672)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45694), ResourceManager.GetObject(StringProtection.StringTable.GetString(45716), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45738)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property more_motify_carrier() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45760)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45802), ResourceManager.GetObject(StringProtection.StringTable.GetString(45844), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(45886)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_sharing() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(45928)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(45958), ResourceManager.GetObject(StringProtection.StringTable.GetString(45988), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46018)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cover_ipad_V() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46048)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46086), ResourceManager.GetObject(StringProtection.StringTable.GetString(46124), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46162)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_more_light() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46200)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46232), ResourceManager.GetObject(StringProtection.StringTable.GetString(46264), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46296)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_bg_applistbottom() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46328)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46374), ResourceManager.GetObject(StringProtection.StringTable.GetString(46420), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46466)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_filesearch_30() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46512)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46552), ResourceManager.GetObject(StringProtection.StringTable.GetString(46592), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46632)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dgv_filenoexist() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46672)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46706), ResourceManager.GetObject(StringProtection.StringTable.GetString(46740), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46774)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property app_btn_4_showmore() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46808)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(46848), ResourceManager.GetObject(StringProtection.StringTable.GetString(46888), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(46928)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property welcome_icon_link() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(46968)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47006), ResourceManager.GetObject(StringProtection.StringTable.GetString(47044), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47082)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_unchecked() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47120)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47150), ResourceManager.GetObject(StringProtection.StringTable.GetString(47180), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47210)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_ok() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47240)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47258), ResourceManager.GetObject(StringProtection.StringTable.GetString(47276), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47294)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_triangle_bottom() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47312)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47356), ResourceManager.GetObject(StringProtection.StringTable.GetString(47400), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47444)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property quameVik() As System.Drawing.Icon
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47488)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47502), ResourceManager.GetObject(StringProtection.StringTable.GetString(47516), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47530)), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property btn_add_4() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47544)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47566), ResourceManager.GetObject(StringProtection.StringTable.GetString(47588), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47610)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_installous_small() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47632)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47678), ResourceManager.GetObject(StringProtection.StringTable.GetString(47724), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47770)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_4_blue() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47816)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47840), ResourceManager.GetObject(StringProtection.StringTable.GetString(47864), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47888)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_fso_background() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47912)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47954), ResourceManager.GetObject(StringProtection.StringTable.GetString(47996), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(48038)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
