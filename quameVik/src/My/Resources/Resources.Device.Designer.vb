Imports StringProtection
Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property battery_selected() As System.Drawing.Bitmap
            Get
                If (Not (resourceDict.ContainsKey(StringDecoder.Decode(321278)))) Then
                    resourceDict.Add(StringDecoder.Decode(321278), ResourceManager.GetObject(StringDecoder.Decode(321278), resourceCulture))
                End If
                Return CType(resourceDict(StringDecoder.Decode(321278)), System.Drawing.Bitmap)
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

        Friend ReadOnly Property tool_fso_background() As System.Drawing.Bitmap
            <Global.System.Runtime.CompilerServices.MethodImpl(Global.System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(47996)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(47996), ResourceManager.GetObject(StringProtection.StringTable.GetString(47996), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(47996)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Device_CheckSales() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("Device_CheckSales") = False) Then
                    resourceDict.Add("Device_CheckSales", ResourceManager.GetObject("Device_CheckSales", resourceCulture))
                End If
                Return CType(resourceDict("Device_CheckSales"), Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPad2_w() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("d_iPad2_w")) Then
                    resourceDict.Add("d_iPad2_w", ResourceManager.GetObject("d_iPad2_w", resourceCulture))
                End If
                Return CType(resourceDict("d_iPad2_w"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_carrier_step1() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tool_carrier_step1")) Then
                    resourceDict.Add("tool_carrier_step1", ResourceManager.GetObject("tool_carrier_step1", resourceCulture))
                End If
                Return CType(resourceDict("tool_carrier_step1"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeviceGuide_Backgroud() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("DeviceGuide_Backgroud") = false) Then
                    resourceDict.Add("DeviceGuide_Backgroud", My.Resources.ResourceManager.GetObject("DeviceGuide_Backgroud", resourceCulture))
                End If
                Return CType(resourceDict("DeviceGuide_Backgroud"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeviceGuide_ConnectDevice() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("DeviceGuide_ConnectDevice") = false) Then
                    resourceDict.Add("DeviceGuide_ConnectDevice", ResourceManager.GetObject("DeviceGuide_ConnectDevice", resourceCulture))
                End If
                Return CType(resourceDict("DeviceGuide_ConnectDevice"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeviceGuide_DevicePhoto() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("DeviceGuide_DevicePhoto") = false) Then
                    resourceDict.Add("DeviceGuide_DevicePhoto", My.Resources.ResourceManager.GetObject("DeviceGuide_DevicePhoto", resourceCulture))
                End If
                Return CType(resourceDict("DeviceGuide_DevicePhoto"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeviceGuide_InstallIOS() As System.Drawing.Bitmap
            Get
                If (resourceDict.ContainsKey("DeviceGuide_InstallIOS") = false) Then
                    resourceDict.Add("DeviceGuide_InstallIOS", Global.My.Resources.ResourceManager.GetObject("DeviceGuide_InstallIOS", resourceCulture))
                End If
                Return CType(resourceDict("DeviceGuide_InstallIOS"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_label_descrypt() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(55940)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(55940), ToResourceValue(ResourceManager.GetObject(StringProtection.StringTable.GetString(55940), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(55940)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d_iPadmini_w() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58768)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58768), ToResourceValue(GetResourceObject(ResourceManager, StringProtection.StringTable.GetString(58768), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58768)), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_3G_signal() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringTable.GetString(58888)) Then
                    resourceDict.Add(StringProtection.StringTable.GetString(58888), CObj(GetResourceObject(GetResourceManager(), StringProtection.StringTable.GetString(58888), Resources.resourceCulture)))
                End If
                Return CType(resourceDict(StringProtection.StringTable.GetString(58888)), System.Drawing.Bitmap)
            End Get
        End Property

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
        
        Friend ReadOnly Property ipcc_iPad_Unicom_Default() As Byte()
            Get
                If Not (resourceDict.ContainsKey("ipcc_iPad_Unicom_Default")) Then
                    resourceDict.Add("ipcc_iPad_Unicom_Default", CType(CType(Global.My.Resources.ResourceManager.GetObject("ipcc_iPad_Unicom_Default", resourceCulture),Byte()),Byte()))
                End If
                Return CType(resourceDict("ipcc_iPad_Unicom_Default"),Byte())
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

        Friend ReadOnly Property d_iPhone5() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("d_iPhone5")) Then
                    resourceDict.Add("d_iPhone5", ResourceManager.GetObject("d_iPhone5", resourceCulture))
                End If
                Return CType(resourceDict.Item("d_iPhone5"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property d_iTouch2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iTouch2") Then
                    resourceDict.Add("d_iTouch2",ResourceManager.GetObject("d_iTouch2", resourceCulture))
                End If 
                Return CType(resourceDict("d_iTouch2"),System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property d_iPhone2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11020)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11020), WrapValue(ResourceManager.GetObject(StringVault.Decoder.GetString(11020), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11020)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property pic_carrier_demo() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(11464)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(11464), GetResourceObject(GetResourceManagerObject(), StringVault.Decoder.GetString(11464), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(11464)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tool_2G_signal() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12496)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12496), ResourceManager.GetObject(StringVault.Decoder.GetString(12496), resourceCulture))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12496)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property tool_carrier_step3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(12640)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(12640), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(12640), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(12640)), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Friend ReadOnly Property ipcc_iPad_CMCC_Default() As Byte()
            Get
                If Not resourceDict.ContainsKey(StringVault.Decoder.GetString(13480)) Then
                    resourceDict.Add(StringVault.Decoder.GetString(13480), WrapValue(GetResourceObject(ResourceManager, StringVault.Decoder.GetString(13480), resourceCulture)))
                End If
                Return CType(resourceDict(StringVault.Decoder.GetString(13480)), Byte())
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

        Friend ReadOnly Property deviceTip() As Global.System.Drawing.Bitmap
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("deviceTip"))) Then
                    My.Resources.resourceDict.Add("deviceTip", My.Resources.ResourceManager.GetObject("deviceTip", My.Resources.resourceCulture))
                End If
                Return CType(My.Resources.resourceDict("deviceTip"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPhone5_w() As System.Drawing.Bitmap
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Get
                If (Not (My.Resources.resourceDict.ContainsKey("d_iPhone5_w")) = true) Then
                    Dim tmp As Object = global.My.Resources.Resources.ResourceManager.GetObject("d_iPhone5_w", My.Resources.resourceCulture)
                    My.Resources.resourceDict.Add("d_iPhone5_w", tmp)
                End If
                Return CType(My.Resources.resourceDict("d_iPhone5_w"),System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iPhone1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iPhone1") Then
                    resourceDict.Add("d_iPhone1", ResourceManager.GetObject("d_iPhone1", resourceCulture))
                End If
                Return CType(resourceDict("d_iPhone1"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iTouch1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iTouch1") Then
                    resourceDict.Add("d_iTouch1", Global.My.Resources.Resources.ResourceManager.GetObject("d_iTouch1", resourceCulture))
                End If
                Return CType(resourceDict("d_iTouch1"), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iTouch3() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iTouch3") Then
                    resourceDict.Add("d_iTouch3", ResourceManager.GetObject("d_iTouch3", resourceCulture))
                End If
                Return CType(resourceDict("d_iTouch3"), System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  查找 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property tool_ts_background() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("tool_ts_background")) Then
                    resourceDict.Add("tool_ts_background", ResourceManager.GetObject("tool_ts_background", resourceCulture))
                End If
                Return CType(resourceDict("tool_ts_background"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Device_RefreshSale() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(ProtectedStrings.Decoder.GetString(298102)) Then
                    resourceDict.Add(ProtectedStrings.Decoder.GetString(298102), ResourceManager.GetObject(ProtectedStrings.Decoder.GetString(298102), resourceCulture))
                End If
                Return CType(resourceDict.Item(ProtectedStrings.Decoder.GetString(298102)),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ipcc_iPhone_CMCC_Payload() As Byte()
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(26848)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(26848), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(26848), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(26848)), Byte())
            End Get
        End Property

        Friend ReadOnly Property d_iPad1() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringPool.Decoder.GetString(27260)) Then
                    resourceDict.Add(StringPool.Decoder.GetString(27260), Global.My.Resources.ResourceManager.GetObject(StringPool.Decoder.GetString(27260), resourceCulture))
                End If
                Return CType(resourceDict(StringPool.Decoder.GetString(27260)), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d_iTouch4() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey("d_iTouch4") Then
                    resourceDict.Add("d_iTouch4", ResourceManager.GetObject("d_iTouch4", resourceCulture))
                End If
                Return CType(resourceDict("d_iTouch4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_carrier_step2() As System.Drawing.Bitmap
            Get
                If Not resourceDict.ContainsKey(StringProtection.StringDecoder.Decode(30392)) Then
                    resourceDict.Add(StringProtection.StringDecoder.Decode(30392), ResourceManager.GetObject(StringProtection.StringDecoder.Decode(30392), resourceCulture))
                End If
                Return CType(resourceDict(StringProtection.StringDecoder.Decode(30392)), Global.System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property d_iPad2() As System.Drawing.Bitmap
            Get
                If  Not resourceDict.ContainsKey("d_iPad2") Then
                    resourceDict.Add("d_iPad2", ResourceManager.GetObject("d_iPad2", resourceCulture))
                End If
                Return CType(resourceDict("d_iPad2"),System.Drawing.Bitmap)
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
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property d_iTouch5_w() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey("d_iTouch5_w")) Then
                    resourceDict.Add("d_iTouch5_w", ResourceManager.GetObject("d_iTouch5_w", resourceCulture))
                End If
                Return CType(resourceDict("d_iTouch5_w"),System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tool_2G_signal_light() As System.Drawing.Bitmap
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(40544))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(40544), ResourceManager.GetObject(ProtectedStrings.StringTable.Get(40544), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(40544)),Global.System.Drawing.Bitmap),Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ipcc_iPhone_CMCC_Default() As Byte()
            Get
                If Not (resourceDict.ContainsKey(ProtectedStrings.StringTable.Get(42312))) Then
                    resourceDict.Add(ProtectedStrings.StringTable.Get(42312), Resources.ResourceManager.GetObject(ProtectedStrings.StringTable.Get(42312), resourceCulture))
                End If
                Return CType(CType(resourceDict(ProtectedStrings.StringTable.Get(42312)),Global.System.Byte()),Global.System.Byte())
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
