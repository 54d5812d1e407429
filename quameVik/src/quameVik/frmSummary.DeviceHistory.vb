Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmSummary

    ''' <summary>The plugin the main window holds under the interface of that full name (Nothing when none).</summary>
    Private Function GetPlugin(ByVal pluginTypeName As String) As Object
        If Me.mApplication Is Nothing OrElse String.IsNullOrEmpty(pluginTypeName) Then Return Nothing
        For Each asm As System.Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Dim t As Type = asm.GetType(pluginTypeName, False)
            If t IsNot Nothing Then Return Me.mApplication.GetPlugin(t)
        Next
        Return Nothing
    End Function

    ''' <summary>Hides the loading picture shown while the device's values are read.</summary>
    Private Sub StopProgress()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New InvokeDelegate(AddressOf StopProgress))
            Return
        End If
        Me.picLoading.Visible = False
    End Sub

    ''' <summary>Keeps the device's values (this connection's key, time, computer and user) in the device cache.</summary>
    Private Sub SaveDeviceHistory(ByVal info As tbDeviceInfo)
        If info Is Nothing Then Return
        Dim cache As tbDeviceInfoCache = tbDeviceInfoCache.GetInstance()
        cache.AddOrUpdateDeviceInfo(info)
        cache.Save()
    End Sub

    ''' <summary>Fills the history table with the connections the device cache keeps.</summary>
    Private Sub LoadDeviceHistory()
        Me.GetDeviceHistoryInfoColumns()
        For Each info As tbDeviceInfo In tbDeviceInfoCache.GetInstance().Datas
            Me.dt_History.Rows.Add(info.Key, CStr(info.uid))
        Next
    End Sub

    ''' <summary>Shows the device's values once they are read.</summary>
    Private Sub OnDeviceInfoLoaded(ByVal info As tbDeviceInfo)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of tbDeviceInfo)(AddressOf OnDeviceInfoLoaded), info)
            Return
        End If
        Me.UpdateDeviceInfo()
    End Sub

    ''' <summary>The picture of the model of that product type in that colour (a colour value or its number).</summary>
    Private Function GetProductImage(ByVal productType As String, ByVal color As Object) As Image
        Dim strColor As String
        If TypeOf color Is PHBDeviceColorVariation Then
            strColor = CStr(CInt(color))
        Else
            strColor = CStr(color)
        End If
        Return Me.GetDeviceImage(If(productType, String.Empty), strColor)
    End Function

    ''' <summary>The model's name of that product type, e.g. "iPhone 4S (iPhone4,1)"; the product type alone for a model not known.</summary>
    Private Shared Function GetProductBuildVersionString(ByVal owner As frmSummary, ByVal productType As String) As String
        Dim name As String = tbDeviceInfo.GetProductName(productType)
        If String.IsNullOrEmpty(productType) OrElse name = productType Then Return productType
        Return String.Format("{0} ({1})", name, productType)
    End Function

End Class
End Namespace
