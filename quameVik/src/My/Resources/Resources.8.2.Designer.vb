Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_Playlist_S() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(311482))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(311482), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(311482), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(311482)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_FileSearchLargeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(311662))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(311662), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(311662), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(311662)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_RingtoneLargeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312014))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312014), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312014), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312014)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property song_has_albumPicture() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312194))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312194), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312194), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312194)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_sync() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312330))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312330), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312330), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312330)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_stop() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312418))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312418), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312418), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312418)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property form_bg_sub() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312586))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312586), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312586), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312586)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_btn_normal() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312706))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312706), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312706), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312706)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ButtonStyle_White() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312850))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312850), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312850), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312850)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property iPhoneApp_install() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313002))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313002), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313002), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313002)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Download_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313130))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313130), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313130), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313130)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_completed() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313234))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313234), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313234), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313234)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property localringtone_icon_big() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313382))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313382), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313382), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313382)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_next() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313522))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313522), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313522), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313522)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property oneKeyInstall_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313638))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313638), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313638), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313638)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_recent() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313778))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313778), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313778), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313778)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property check_exception_icon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313934))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313934), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313934), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313934)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPhone4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314066))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314066), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314066), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314066)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_baseinfo_top_background() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314234))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314234), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314234), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314234)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_App() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314390))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314390), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314390), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314390)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ProgressWaitting001() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314610))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314610), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314610), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314610)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_FileLargeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314766))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314766), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314766), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314766)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_iTunes() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314882))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314882), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314882), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314882)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_baseinfo_UnSelected_background() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315078))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315078), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315078), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315078)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_open() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315262))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315262), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315262), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315262)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Toolbar_Lyric() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315354))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315354), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315354), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315354)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property upgradeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315466))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315466), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315466), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315466)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property lrc_next() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315558))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315558), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315558), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315558)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_website() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315670))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315670), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315670), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315670)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
