Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property d_iTouch5_b() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59492)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59492), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59492), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59492)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_video_16() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59692)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59692), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59692), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59692)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property d_iPadmini_b() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59808)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59808), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59808), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59808)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property login_upgrade() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59924)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59924), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59924), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(59924)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property more_clear_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60056)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60056), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60056), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60056)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 welcome_htm_error 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property welcome_htm_error() As String
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60204)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60204), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60204), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60204)),String)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_folder_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60356)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60356), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60356), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60356)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property webclip_step1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60652)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60652), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60652), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60652)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property tool_carrier_version() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60800)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60800), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60800), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(60800)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Byte[] 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ipcc_iPhone_Unicom_Default() As Byte()
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61000)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61000), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61000), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61000)),Byte())

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_unfind_large() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61188)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61188), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61188), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61188)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_foldershortcut_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61372)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61372), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61372), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61372)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property player_bg() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61524)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61524), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61524), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61524)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_pic_usb() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61636)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61636), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61636), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61636)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property app_icon_57_white() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61780)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61780), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61780), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61780)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property more_udisk_light() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61928)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61928), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61928), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(61928)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_feedback_3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62208)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62208), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62208), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62208)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_myfavorite_small() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62364)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62364), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62364), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62364)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_selectall_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62524)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62524), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62524), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62524)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property btn_export_4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62648)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62648), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62648), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62648)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Byte[] 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ipcc_iPad_CMCC_Payload() As Byte()
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62800)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62800), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62800), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62800)),Byte())

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property contact_btn_3_del() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62972)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62972), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62972), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(62972)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property file_word_75() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63104)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63104), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63104), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63104)),System.Drawing.Bitmap)

            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property welcome_new_usb() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63228)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63228), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63228), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63228)),System.Drawing.Bitmap)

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

        '''<summary>
        '''  查找 System.Byte[] 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ipcc_iPhone_Unicom_Payload() As Byte()
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63512)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63512), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63512), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63512)),Byte())
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property download_icon_wallpaper() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63812)) Then
                    resourceDict.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63812), ResourceManager.GetObject(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63812), resourceCulture))
                End If
                Return CType(resourceDict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(63812)),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
