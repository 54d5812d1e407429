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

        Friend ReadOnly Property summary_photo() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(44340)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(44340), ResourceManager.GetObject(StringProtection.StringTable.GetString(44340), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(44340)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property summary_btn_4_close() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_btn_4_close")) Then
                    resourceDict.Add("summary_btn_4_close", ResourceManager.GetObject("summary_btn_4_close", resourceCulture))
                End If
                Return CType(resourceDict("summary_btn_4_close"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property summary_tui() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63348)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63348), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63348), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63348)),System.Drawing.Bitmap)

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

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property summary_repair() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11728)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11728), WrapValue(DirectCast(GetResourceManagerObject(), System.Resources.ResourceManager).GetObject(StringVault.Decoder.GetString(11728), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11728)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property summary_music() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("summary_music")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("summary_music", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("summary_music", tmp)
                End If
                Return CType(My.Resources.resourceDict("summary_music"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property summary_books() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_books")) Then
                    resourceDict.Add("summary_books", ResourceManager.GetObject("summary_books", resourceCulture))
                End If
                Return CType(resourceDict("summary_books"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property summary_btn_3_edit() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_btn_3_edit")) Then
                    resourceDict.Add("summary_btn_3_edit", ResourceManager.GetObject("summary_btn_3_edit", resourceCulture))
                End If
                Return CType(resourceDict("summary_btn_3_edit"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property summary_btn_3_disconnect() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_btn_3_disconnect")) Then
                    resourceDict.Add("summary_btn_3_disconnect", ResourceManager.GetObject("summary_btn_3_disconnect", resourceCulture))
                End If
                Return CType(resourceDict("summary_btn_3_disconnect"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property summary_video() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_video")) Then
                    resourceDict.Add("summary_video", ResourceManager.GetObject("summary_video", resourceCulture))
                End If
                Return CType(resourceDict("summary_video"), System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property summary_contact() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_contact")) Then
                    resourceDict.Add("summary_contact", Global.My.Resources.Resources.ResourceManager.GetObject("summary_contact", resourceCulture))
                End If
                Return CType(resourceDict("summary_contact"),System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property summary_btn_4_ok() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("summary_btn_4_ok")) Then
                    resourceDict.Add("summary_btn_4_ok", Global.My.Resources.Resources.ResourceManager.GetObject("summary_btn_4_ok", resourceCulture))
                End If
                Return CType(resourceDict("summary_btn_4_ok"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property summary_btn_3_info() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40376))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40376), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40376), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40376)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
