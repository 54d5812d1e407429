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
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(311398))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(311440), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(311482), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(311524)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_FileSearchLargeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(311566))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(311614), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(311662), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(311710)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property login_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(311758))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(311778), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(311798), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(311818)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property login_out() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(311838))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(311860), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(311882), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(311904)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_RingtoneLargeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(311926))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(311970), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312014), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312058)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property song_has_albumPicture() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312102))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312148), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312194), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312240)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icon_sync() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312286))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312308), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312330), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312352)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_stop() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312374))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312396), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312418), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312440)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPad1() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312462))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312480), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312498), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312516)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property form_bg_sub() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312534))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312560), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312586), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312612)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_btn_normal() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312638))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312672), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312706), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312740)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ButtonStyle_White() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312774))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312812), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(312850), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(312888)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property iPhoneApp_install() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(312926))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(312964), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313002), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313040)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Download_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313078))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313104), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313130), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313156)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_completed() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313182))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313208), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313234), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313260)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property localringtone_icon_big() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313286))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313334), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313382), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313430)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mini_next() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313478))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313500), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313522), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313544)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property oneKeyInstall_bg() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313566))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313602), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313638), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313674)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_recent() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313710))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313744), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313778), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313812)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property check_exception_icon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(313846))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(313890), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(313934), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(313978)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPhone4() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314022))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314044), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314066), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314088)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_baseinfo_top_background() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314110))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314172), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314234), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314296)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_App() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314358))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314374), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314390), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314406)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_restore() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314422))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314448), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314474), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314500)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ProgressWaitting001() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314526))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314568), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314610), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314652)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_FileLargeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314694))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314730), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314766), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314802)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FM_iTunes() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314838))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(314860), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(314882), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(314904)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property music_baseinfo_UnSelected_background() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(314926))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315002), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315078), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315154)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property f_open() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315230))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315246), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315262), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315278)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Toolbar_Lyric() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315294))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315324), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315354), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315384)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property upgradeIcon() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315414))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315440), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315466), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315492)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property lrc_next() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315518))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315538), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315558), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315578)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeNode_website() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedText.StringStore.Lookup(315598))) Then
                    resourceDict.Add(ProtectedText.StringStore.Lookup(315634), ResourceManager.GetObject(ProtectedText.StringStore.Lookup(315670), resourceCulture))
                End If
                Return CType(resourceDict(ProtectedText.StringStore.Lookup(315706)), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
