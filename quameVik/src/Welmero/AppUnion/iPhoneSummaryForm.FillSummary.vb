' Fills and maintains a device summary screen. It shows cached details for a device in recovery
' mode, removes the device's tree node when the device leaves recovery, and draws a battery icon
' from the battery level. It also clears cached files on a connected device, opens sale-check and
' info pages, copies the serial number and sends HTTP POST requests. The boolean mIsRecoveryMode
' decides whether handlers use pRecoveryDevice or pDevice. RemoveDeviceNode sets pRecoveryDevice
' to Nothing, so handlers that still read it after removal need it to be set again.
Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion

    Partial Public Class iPhoneSummaryForm
        Inherits Welmero.Components.tbBaseGuiForm

#Region "成员"

        ''' <summary>
        ''' Connected device in normal mode, used for battery, cache cleanup, serial copying and
        ''' entering recovery.
        ''' </summary>
        Private pDevice As Welmero.Device.iPhoneDevice
        ''' <summary>
        ''' Device in recovery mode, read by mFillSummary and by the recovery-exit and serial-copy
        ''' paths.
        ''' </summary>
        Private pRecoveryDevice As Welmero.Device.iPhoneRecoveryDevice
        Private iApp As IApplication

        Private mBatteryNode As tbTreeNode
        ''' <summary>
        ''' Battery icon step from 0 to 11, kept between calls so a selection change can redraw the
        ''' icon without reading the device again.
        ''' </summary>
        Private mBatteryLevel As Integer
        Private mDeviceToken As String
        ''' <summary>
        ''' Chooses between the recovery-device and normal-device paths in the button and label
        ''' handlers.
        ''' </summary>
        Private mIsRecoveryMode As Boolean
        Private mProductTypeCaption As String
        Private mActivationCaption As String
        Private mJailbreakCaption As String
        Private mSaleRegionCaption As String
        Private mCheckSaleParam1 As String
        Private mSerialCaption As String
        Private mColorCaption As String
        Private mFirmwareCaption As String
        Private mBasebandCaption As String
        Private mActivationDateCaption As String
        Private mProtectionCaption As String
        Private mCapacityShow As quameVik.DeviceCapacityShow
        Private mCheckSaleParam2 As String
        Private mCheckSaleParam3 As String

#End Region

#Region "显示设备信息"
        Private Sub mFillSummary()
            Dim pInfo As Welmero.CoreFoundation.tbDeviceInfo

            ' A recovery device reports its ECID directly, but the other details come from the
            ' cache looked up by serial number below.
            Me.lblEcidValue.Text = Me.pRecoveryDevice.ECID

            pInfo = tbDeviceCache.GetInstanse().GetDeviceSnCache(Me.pRecoveryDevice.SerialNumber)

            ' If nothing is cached for this serial number, a new info object holds the serial
            ' number and localized text from Language.GetString for the other fields, so the
            ' labels below still get filled.
            If pInfo Is Nothing Then
                pInfo = New Welmero.CoreFoundation.tbDeviceInfo
                pInfo.SerialNumber = Me.pRecoveryDevice.SerialNumber
                pInfo.PhoneName = Language.GetString("")
                pInfo.ActivationState = Language.GetString("")
                pInfo.ProductVersion = Language.GetString("")
                pInfo.BuildVersion = Language.GetString("")
                pInfo.ModelNumber = Language.GetString("")
                pInfo.PhonoeColor = Language.GetString("")
            End If

            Me.lblNameValue.Text = pInfo.PhoneName

            Me.txtNameValue.Text = Me.lblNameValue.Text
            ' The device picture is chosen from the product type and colour together.
            Me.pbDevice.Image = Me.GetDeviceImage(pInfo.ProductType, pInfo.PhonoeColor)
            If pInfo.ProductType.Length = 0 Then
                Me.lblProductTypeValue.Text = Me.mProductTypeCaption & Language.GetString("")
            Else
                Me.lblProductTypeValue.Text = Me.mProductTypeCaption & Me.GetCommonProductType(pInfo.ProductType)
            End If

            Me.lblActivationDate.Text = Me.mActivationCaption & Language.GetString("")
            Me.lblJailbreakValue.Text = Me.mJailbreakCaption & Language.GetString("")
            Me.lblSaleRegionValue.Text = Me.mSaleRegionCaption & Language.GetString("")

            Me.lblSerialValue.Text = String.Concat(Me.mSerialCaption, pInfo.SerialNumber)
            ' Any copy of the caption already inside the stored colour text is removed first, so
            ' the caption shows only once.
            Me.lblColorValue.Text = String.Concat(Me.mColorCaption, pInfo.PhonoeColor.Replace(Me.mColorCaption, ""))

            Me.lblFirmwareValue.Text = String.Concat(Me.mFirmwareCaption, Language.GetString(""))
            Me.lblBasebandValue.Text = String.Concat(Me.mBasebandCaption, Language.GetString(""))
            Me.lblActivationDate.Text = Me.mActivationDateCaption & Language.GetString("")

            Me.lblOverProtectionDate.Text = String.Concat(Me.mProtectionCaption, Language.GetString(""))
        End Sub
#End Region

#Region "更新列表"
        Private Sub RemoveDeviceNode()
            ' Looks up the parent node of the device entries by its fixed key. This form's own
            ' node is a child keyed by the form's Name.
            Dim pRoot As tbTreeNode = Me.iApp.MainTreeView.Nodes(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(157828))

            If pRoot IsNot Nothing Then
                Dim pCurrentDeviceRoot As tbTreeNode = pRoot.ChildNodes(Me.Name)

                If pCurrentDeviceRoot IsNot Nothing Then
                    pCurrentDeviceRoot.Remove()
                End If

                ' The parent is removed once it has no device children left, so an empty group
                ' does not stay in the tree.
                If pRoot.ChildNodes Is Nothing OrElse pRoot.ChildNodes.Count = 0 Then
                    pRoot.Remove()
                End If
            End If

            ' If the selected node belongs to this device (its name starts with the form's Name),
            ' it is about to disappear, so the first child of another top-level node gets the
            ' selection.
            If Me.iApp.MainTreeView.SelectedNode IsNot Nothing AndAlso Me.iApp.MainTreeView.SelectedNode.Name.StartsWith(Me.Name) Then
                Dim pDefaultNode As tbTreeNode = Me.iApp.MainTreeView.Nodes("")

                If pDefaultNode IsNot Nothing Then
                    If pDefaultNode.ChildNodes.Count > 0 Then
                        pDefaultNode.ChildNodes(0).Select()
                    End If
                End If
            End If

            Me.pRecoveryDevice = Nothing
        End Sub

        Private Sub DeviceChageChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Me.UpdateBatteryState(True)
        End Sub

        Private Sub UpdateBatteryState(ByVal blnRefresh As Boolean)
            If Me.mBatteryNode Is Nothing Then
                Return
            End If

            ' The battery image is drawn with 12 steps. Empty maps to 0, full maps to 11, and
            ' other levels are scaled in between.
            Dim pMaxValue As Integer = 12

            If blnRefresh Then
                ' With blnRefresh False the stored mBatteryLevel is reused, so only the selected
                ' or unselected image changes.
                Dim pLevel As Integer = Me.pDevice.BatteryLevel

                If pLevel = 0 Then
                    Me.mBatteryLevel = 0
                ElseIf pLevel = 100 Then
                    Me.mBatteryLevel = pMaxValue - 1
                Else
                    ' Example: a level of 50 gives 50 / 10 + 1 = 6. CInt rounds half to even, so
                    ' 95 gives 10.5, which becomes 10.
                    Me.mBatteryLevel = CInt(pLevel / (pMaxValue - 2) + 1)
                End If
            End If

            ' The selected and unselected backgrounds are separate resources, so the icon changes
            ' with the node's selection state.
            Dim pImage As Image = CType(IIf(Me.mBatteryNode.IsSelected, My.Resources.battery_selected, My.Resources.battery_unselected), Image)
            Me.mBatteryNode.NodeStateImage = Welmero.Components.GuiHelper.GetMouseStateImage(pImage, Me.mBatteryLevel, pMaxValue)
        End Sub

        Private Sub btnCheckSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckSale.Click
            ' No request is made when no sale-check URL is set.
            If WebUrl.UrlCheckDeviceSale.Length <= 0 Then
                Return
            End If

            Dim pParams As String = String.Format("", Me.mCheckSaleParam1, Me.mCheckSaleParam2, Me.mCheckSaleParam3)
            Dim pQuery As String = String.Format("", Me.lblEcidValue.Text, pParams, Me.mDeviceToken, Welmero.CoreFoundation.Utility.Encode(CStr(Me.mColorVariation)))
            Dim pKeyIndex As Integer = Welmero.CoreFoundation.Utility.KeyToken
            ' KeyToken picks the index into KeyList and KeyArray. The same index is put into the
            ' URL so the receiving side can pick the same key.
            Dim pKeyValue As String = Welmero.CoreFoundation.Utility.Encrypt(pQuery, Welmero.CoreFoundation.Utility.KeyList(pKeyIndex), Welmero.CoreFoundation.Utility.KeyArray(pKeyIndex))

            ' The encrypted text is URL-encoded so it can go into a query string.
            pKeyValue = HttpUtility.UrlEncode(pKeyValue)
            Dim pWebSiteID As Integer = 0
            Dim pLogin As IPluginLogin = CType(Me.iApp.GetPlugin(GetType(IPluginLogin)), IPluginLogin)
            If pLogin IsNot Nothing Then
                If Not String.IsNullOrEmpty(pLogin.Uid) Then
                    ' The site ID stays 0 when there is no login plugin, no user id, or a user id
                    ' that is not a number.
                    Integer.TryParse(pLogin.Uid, pWebSiteID)
                End If
            End If
            Common.OpenUrl(String.Format(WebUrl.UrlCheckDeviceSale, pKeyValue, pKeyIndex, pWebSiteID))
        End Sub

        Private Sub OnDeviceInfoChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Me.RefreshDeviceInfo(True)
        End Sub

        Private Sub btnClearRubbish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearRubbish.Click
            Dim pArchiveInfo As Dictionary(Of Object, Object) = Nothing
            Dim pFilePath As String = ""
            Dim pFileName As String = ""
            Dim pArchiveName As String = ""
            Dim pIndex As Integer
            Dim pFiles As String() = Nothing

            ' The button is disabled at the start so the cleanup cannot run twice at the same
            ' time.
            Me.btnClearRubbish.Enabled = False

            Try
                If Not (Me.pDevice Is Nothing) Then
                    If Me.pDevice.IsConnected Then
                        ' Errors from the app cache clear are ignored so that the file cleanup
                        ' below still runs.
                        Me.pDevice.ApplicationCacheClear(True)
                    End If
                End If

            Catch ex As Exception

            End Try

            Try
                Dim pRootPath As String = Me.GetRubbishRootPath()

                ' The archive list is read once at the start. It is used to drop archives whose
                ' metadata plist is being deleted.
                pArchiveInfo = CType(Me.pDevice.LookupArchive(), Dictionary(Of Object, Object))

                If pRootPath.Length > 0 Then
                    pFiles = Me.pDevice.GetFiles(pRootPath.TrimEnd("/"c) & "/Library/Caches", True)

                    ' Every entry under Library/Caches is handled. Folders are deleted whole with
                    ' the True flag, and files one at a time.
                    For pIndex = 0 To pFiles.Length - 1
                        pFileName = pFiles(pIndex)

                        pFilePath = pRootPath.TrimEnd("/"c) & "/Library/Caches/" & pFileName

                        If Me.pDevice.IsDirectory(pFilePath) Then
                            Me.pDevice.DeleteDirectory(pFilePath, True)
                        Else
                            pArchiveName = ""

                            If pFileName.ToLower().EndsWith(".plist") Then
                                ' The archive name is taken from the file name. For example,
                                ' "Metadata.dl_abc.plist" becomes "abc".
                                pArchiveName = pFileName.Replace(".plist", "").Replace("Metadata.dl_", "")

                                If pArchiveInfo IsNot Nothing AndAlso pArchiveInfo.ContainsKey(pArchiveName) Then
                                    Me.pDevice.RemoveArchive(pArchiveName)
                                End If
                            End If

                            ' The file is checked again before deletion, because RemoveArchive may
                            ' already have removed it.
                            If Me.pDevice.Exists(pFilePath) Then
                                Me.pDevice.DeleteFile(pFilePath)
                            End If
                        End If

                        ' The UI keeps handling messages between files, so a long cleanup does not
                        ' freeze the form.
                        System.Windows.Forms.Application.DoEvents()
                    Next pIndex
                End If

                If pArchiveInfo IsNot Nothing Then
                    pArchiveInfo.Clear()

                    pArchiveInfo = Nothing
                End If

            Catch ex As Exception

            End Try

            ' Called after both try blocks, so capacity is refreshed even if cleanup failed
            ' partway.
            Me.RefreshCapacityInfo()
        End Sub

        Private Sub OnCapacityChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Me.LoadSummary()
        End Sub

        Private Sub MainTreeView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs)
            Me.UpdateBatteryState(False)
        End Sub

#End Region

#Region "进入恢复模式"
        Private Sub btn_EntryRecovery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EntryRecovery.Click
            ' In recovery mode the button leaves recovery and removes the device's node. Otherwise
            ' it asks for confirmation and then puts the connected device into recovery.
            If Me.mIsRecoveryMode Then
                If Me.pRecoveryDevice IsNot Nothing Then
                    Me.pRecoveryDevice.exitRecovery()

                    Me.RemoveDeviceNode()
                End If
            Else
                If Me.pDevice Is Nothing Then
                    Return
                End If

                If Not Me.pDevice.IsConnected Then
                    Return
                End If

                If MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    Return
                End If

                Me.pDevice.DeviceEnterRecovery()

                ' The button is disabled after the request. The form is not changed to the
                ' recovery view at this point.
                Me.btn_EntryRecovery.Text = Language.GetString("")

                Me.btn_EntryRecovery.Enabled = False
            End If
        End Sub

#End Region

#Region "打开设备信息页面"
        Private Sub OpenDeviceInfoPage(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' The URL is built from the device's product type and firmware version.
            Dim pMessage As String = String.Format("", Me.pDevice.ProductType, Me.pDevice.ProductVersion)

            Common.OpenUrl(pMessage)
        End Sub
#End Region

#Region "复制序列号"
        Private Sub lblSerialValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSerialValue.Click

            Try

                Dim pSerialNumber As String = ""

                ' The serial number comes from whichever device object matches the current mode.
                ' Any failure, such as a clipboard error, is silently ignored.
                If Me.mIsRecoveryMode Then
                    pSerialNumber = Me.pRecoveryDevice.SerialNumber
                Else
                    pSerialNumber = Me.pDevice.SerialNumber
                End If

                Clipboard.SetText(pSerialNumber)

                Me.iApp.ShowMessage(String.Format(Language.GetString(""), pSerialNumber))

            Catch ex As Exception

            End Try
        End Sub
#End Region

#Region "刷新容量"
        Private Sub btnRefreshCapacity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Me.btnRefreshCapacity.Enabled = False
            Me.mCapacityShow.LoadCapacity(True)
        End Sub
#End Region

#Region "根据序列号获取设备信息"
        Public Function GetDevice(ByVal strSerialNumber As String) As Welmero.CoreFoundation.SalesInfoPara
            Dim iDevice As Welmero.CoreFoundation.SalesInfoPara = Nothing

            ' If the lookup returns Nothing, the result of CreateDefaultSalesInfo is returned
            ' instead.
            iDevice = Welmero.CoreFoundation.Utility.GetDevice(strSerialNumber)

            If iDevice Is Nothing Then
                iDevice = Me.CreateDefaultSalesInfo()
            End If

            Return iDevice
        End Function
#End Region

#Region "发送Http请求 POST 方法"
        Private Function HttpPostRelateMessage(ByVal strHttpUrl As String, ByVal postData As Byte()) As String
            Dim strPostMessage As String = ""

            Try
                Dim pStreamReader As System.IO.StreamReader
                Dim pWebRequest As System.Net.WebRequest = System.Net.WebRequest.Create(strHttpUrl)

                pWebRequest.Method = "POST"
                ' The timeout is 10 seconds, in milliseconds. The body is sent as a form-encoded
                ' byte array whose length is set up front.
                pWebRequest.Timeout = 10000
                pWebRequest.ContentType = "application/x-www-form-urlencoded"
                pWebRequest.ContentLength = postData.Length

                Dim pResponseData As System.Net.WebResponse

                Using pRequesStream As System.IO.Stream = pWebRequest.GetRequestStream()
                    pRequesStream.Write(postData, 0, postData.Length)
                End Using
                pResponseData = pWebRequest.GetResponse()

                ' The nested Finally blocks close the reader and the response even if reading
                ' fails.
                Try
                    pStreamReader = New System.IO.StreamReader(pResponseData.GetResponseStream(), System.Text.Encoding.UTF8)
                    Try
                        strPostMessage = pStreamReader.ReadToEnd()
                    Finally
                        Call pStreamReader.Close()
                    End Try
                Finally
                    Call pResponseData.Close()
                End Try

            Catch exPhpLink As Exception
                ' Any failure while connecting, sending or reading returns an empty string, so
                ' callers cannot tell a failed request from an empty reply.
                strPostMessage = ""
            End Try

            Return strPostMessage
        End Function
#End Region

    End Class

End Namespace
