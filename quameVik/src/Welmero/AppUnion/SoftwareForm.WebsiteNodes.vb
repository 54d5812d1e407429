Imports System.Text
Imports System.Web
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
    Partial Public Class SoftwareForm
        Inherits tbBaseGuiForm

        Private mainApp As IApplication
        Private pagesBySerial As Dictionary(Of String, WebPagePara)
        Private desKey As String

        Private Function AddMyOrFavoriteWebsiteNode(ByVal strQuery As String, ByVal blnMyWebSite As Boolean, ByRef dictIcon As Dictionary(Of String, String)) As tbTreeNode
            Dim funcKey As FunctionKey
            Dim blnSave As Boolean
            Dim helper As DynamicLoadTreeNodeHelper
            Dim node As tbTreeNode
            Dim strIcon As String
            Dim nodeParent As tbTreeNode
            Dim strText, strUrl As String
            Dim para As WebPagePara
            Dim strKey, strType As String

            strUrl = Utility.GetParamValueFromQuery("u", strQuery)
            strText = Utility.GetParamValueFromQuery("p", strQuery)
            strIcon = Utility.GetParamValueFromQuery("", strQuery)
            strType = Utility.GetParamValueFromQuery("f", strQuery)
            strKey = Utility.GetParamValueFromQuery("k", strQuery)
            blnSave = (Utility.GetParamValueFromQuery("c", strQuery) = "^")

            helper = New DynamicLoadTreeNodeHelper(mainApp)
            funcKey = FunctionKey.None
            strText = helper.FormatDynamicNodeText(strKey, strText, funcKey)

            para = Nothing
            nodeParent = Nothing
            If blnMyWebSite Then
                nodeParent = mainApp.MainTreeView.Nodes("MyWebSite")
            Else
                nodeParent = mainApp.MainTreeView.Nodes("FavoriteWebSite")
                blnSave = True
            End If

            node = nodeParent.ChildNodes(strKey)
            If node IsNot Nothing Then
                If TypeOf node.Tag Is WebPagePara Then
                    para = CType(node.Tag, WebPagePara)
                    If blnSave AndAlso Not para.URL.StartsWith(strUrl) Then
                        para = New WebPagePara(strUrl, strText, False, False, True, strKey, strType, "", False, "")
                        node.Tag = para
                        SaveWebPageSetting(para, strIcon, blnMyWebSite)
                    End If
                End If
                Return node
            End If

            If strUrl.ToLower().EndsWith("") Then
                strUrl = strUrl & "" & BuildLoginToken()
            End If

            If para Is Nothing Then
                para = New WebPagePara(strUrl, strText, False, False, True, strKey, strType, "", False, "")
            End If
            node = nodeParent.ChildNodes.Add(strKey, strText, False, False, My.Resources.TreeNode_unknow)
            node.Tag = para

            nodeParent.ShowPlusMinus = True
            mainApp.AddForm2MainContainer(New SoftwareForm(mainApp, funcKey, strKey, False, False))
            If blnSave Then
                SaveWebPageSetting(para, strIcon, blnMyWebSite)
            End If

            If dictIcon Is Nothing Then
                dictIcon = New Dictionary(Of String, String)()
                dictIcon.Add(para.DeviceSerial, strIcon)
                helper.DownloadDynamicIconThread(dictIcon)
            ElseIf Not dictIcon.ContainsKey(para.DeviceSerial) Then
                dictIcon.Add(para.DeviceSerial, strIcon)
            End If

            Return node
        End Function

        Private Function AddWebsiteNode(ByVal strQuery As String, ByRef dictIcon As Dictionary(Of String, String)) As tbTreeNode
            Dim funcKey As FunctionKey
            Dim blnSave As Boolean
            Dim intEnd, intStart As Integer
            Dim node As tbTreeNode
            Dim strIcon As String
            Dim nodeParent As tbTreeNode
            Dim strText, strUrl As String
            Dim para As WebPagePara
            Dim strExtra, strInfo, strKey, strType As String

            strUrl = Utility.GetParamValueFromQuery("p", Utility.GetParamValueFromQuery("style", strQuery))
            intStart = strQuery.IndexOf("&kv=") + 4
            intEnd = strQuery.IndexOf("&url=")
            If intStart >= 4 Then
                If intEnd > intStart Then
                    strUrl = strQuery.Substring(intStart, intEnd - intStart)
                End If
            End If

            strText = Utility.GetParamValueFromQuery("tp", strQuery)
            strIcon = Utility.GetParamValueFromQuery("", strQuery)
            strType = Utility.GetParamValueFromQuery("f", strQuery)
            strKey = Utility.GetParamValueFromQuery("k", strQuery)
            strInfo = Utility.GetParamValueFromQuery("u", strQuery)
            blnSave = (Utility.GetParamValueFromQuery("", strQuery) = "")
            strExtra = Utility.GetParamValueFromQuery("t", strQuery)

            If strUrl.Length = 0 Then
                Return Nothing
            End If

            funcKey = FunctionKey.None
            para = Nothing
            nodeParent = mainApp.MainTreeView.Nodes("")
            node = nodeParent.ChildNodes(strKey)

            If node IsNot Nothing Then
                If TypeOf node.Tag Is WebPagePara Then
                    para = New WebPagePara(strUrl, strText, False, False, True, strKey, strType, strInfo, True, strExtra)
                    node.Tag = para
                    If blnSave Then
                        SaveWebPageSetting(para, strIcon, True)
                    End If
                    If Not pagesBySerial.ContainsKey(para.DeviceSerial) Then
                        pagesBySerial.Add(para.DeviceSerial, para)
                    End If
                End If
                Return node
            End If

            If para Is Nothing Then
                para = New WebPagePara(strUrl, strText, False, False, True, strKey, strType, strInfo, True, strExtra)
            End If
            node = nodeParent.ChildNodes.Add(strKey, strText, False, False, My.Resources.TreeNode_unknow)
            node.Tag = para

            nodeParent.ShowPlusMinus = True
            mainApp.AddForm2MainContainer(New SoftwareForm(mainApp, funcKey, strKey, False, False))
            If blnSave Then
                SaveWebPageSetting(para, strIcon, True)
            End If
            If Not pagesBySerial.ContainsKey(para.DeviceSerial) Then
                pagesBySerial.Add(para.DeviceSerial, para)
            End If

            Return node
        End Function

        Private Sub SaveWebPageSetting(ByVal para As WebPagePara, ByVal strIcon As String, ByVal blnFamily As Boolean)
            Dim sb As StringBuilder
            Dim strKey As String

            strKey = para.DeviceSerial
            If blnFamily Then
                strKey = Utility.EncryptDES(para.DeviceSerial, Utility.KeyArray(0), Utility.KeyArray(0)).Replace("", "")
            End If

            sb = New StringBuilder()
            sb.AppendFormat("t={0}{1}", GetPageTitle(para), ChrW(1))
            sb.AppendFormat("u={0}{1}", GetPageUrl(para), ChrW(1))
            sb.AppendFormat("fa={0}{1}", para.Target, ChrW(1))
            sb.AppendFormat("ft={0}{1}", para.PageKey, ChrW(1))
            sb.AppendFormat("cl={0}{1}", para.IsSelect.ToString(), ChrW(1))
            sb.AppendFormat("vr={0}{1}", para.CanClose.ToString(), ChrW(1))
            sb.AppendFormat("fv={0}{1}", para.IsFamilySharing.ToString(), ChrW(1))
            sb.AppendFormat("id={0}{1}", strIcon, ChrW(1))
            sb.AppendFormat("fn={0}", GetDeviceSerial(para))

            Dim strValue As String = CStr(ToBase64Text(Encoding.UTF8, BuilderText(sb)))
            If blnFamily Then
                IniSetting.SetFamilySharingValue(strKey, strValue)
            Else
                IniSetting.SetWebSiteValue(strKey, strValue)
            End If
        End Sub

        Private Sub LoadWebsiteNodes(ByVal strQuery As String)
            Try
                Dim arrItems As String()
                Dim dictIcon As Dictionary(Of String, String)
                Dim dictNode As Dictionary(Of String, tbTreeNode)
                Dim listKey As List(Of String)
                Dim nodeParent As tbTreeNode
                Dim listRemove As List(Of tbTreeNode)
                Dim nodeItem As tbTreeNode

                strQuery = HttpUtility.UrlDecode(strQuery)
                dictIcon = New Dictionary(Of String, String)()
                arrItems = strQuery.Split("".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
                dictNode = New Dictionary(Of String, tbTreeNode)()

                If arrItems IsNot Nothing Then
                    For Each strItem As String In arrItems
                        If strItem.Length <> 0 Then
                            nodeItem = AddWebsiteNode(strItem, dictIcon)
                            If nodeItem IsNot Nothing AndAlso Not dictNode.ContainsKey(nodeItem.Name) Then
                                dictNode.Add(nodeItem.Name, nodeItem)
                            End If
                            Application.DoEvents()
                        End If
                    Next
                End If

                listRemove = New List(Of tbTreeNode)()
                listKey = New List(Of String)()
                nodeParent = mainApp.MainTreeView.Nodes("")
                If nodeParent IsNot Nothing Then
                    For Each node As tbTreeNode In nodeParent.ChildNodes
                        If Not dictNode.ContainsKey(node.Name) Then
                            listRemove.Add(node)
                            listKey.Add(node.Name)
                        End If
                    Next

                    For index As Integer = 0 To listRemove.Count - 1
                        listRemove(index).Remove()
                    Next
                End If

                CheckFamilySharing(listKey)
                If nodeParent.ChildNodes Is Nothing OrElse nodeParent.ChildNodes.Count = 0 Then
                    nodeParent.ShowPlusMinus = False
                End If
            Catch ex As Exception
                Common.Log(ex.ToString())
            End Try
        End Sub

        Private Sub GiveRightToStore(ByVal strQuery As String)
            Dim blnAdd As Boolean
            Dim strSerial As String
            Dim para As WebPagePara

            strSerial = Utility.GetParamValueFromQuery("", strQuery)
            blnAdd = (Utility.GetParamValueFromQuery("", strQuery) = "")

            If blnAdd Then
                If pagesBySerial.ContainsKey(strSerial) Then
                    para = pagesBySerial(strSerial)
                    If para IsNot Nothing Then
                        SaveWebPageSetting(para, "", True)
                    End If
                End If
            Else
                IniSetting.RemoveFamilySharingValue(Utility.EncryptDES(strSerial, Utility.KeyArray(0), Utility.KeyArray(0)).Replace("", ""))
            End If
        End Sub

        Private Sub LoadFamilyStores(ByVal strQuery As String)
            Dim strAppId As String
            Dim strUrl As String
            Dim strExtra As String

            strExtra = ""
            strAppId = GetStoreAppId(strQuery, strExtra)
            strUrl = String.Format(WebUrl.UrlGetAllStoreData, HttpUtility.UrlEncode(Common.GetMacAddress()), HttpUtility.UrlEncode(strAppId), Guid.NewGuid().ToString(""), Me.GetDeviceInfo(), strExtra, Me.GetLoginToken())

            OpenUrlInTab(strUrl, Language.GetString(""), False, False, True, "", True, False)
        End Sub

        Private Function BuildLoginToken() As String
            Dim login As IPluginLogin
            Dim strResult, strUid As String

            strUid = ""
            login = CType(CType(mainApp, IServiceProvider).GetService(GetType(IPluginLogin)), IPluginLogin)
            If login IsNot Nothing AndAlso Not String.IsNullOrEmpty(login.Uid) Then
                strUid = login.Uid
            End If

            strResult = String.Format("", strUid, Now.ToString(""))
            strResult = Utility.EncryptDES(strResult, desKey, desKey)
            strResult = strResult.Replace("", "")

            Return strResult
        End Function

    End Class
End Namespace
