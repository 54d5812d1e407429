Imports System.ComponentModel
Imports System.Web
Imports Microsoft.Win32
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion

Partial Public Class MainForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements Welmero.Components.IApplication

    Private mCloseByAppPlugin As Boolean
    Private mShowingAnalyseMessage As Boolean

    ''' <summary>
    ''' 处理网页传来的应用链接
    ''' </summary>
    ''' <param name="link"></param>
    ''' <param name="queryStart"></param>
    ''' <remarks></remarks>
    Private Sub OpenAppLink(ByVal link As String, ByVal queryStart As String)
        Dim bEncrypt As Boolean = CBool(IIf(link.IndexOf("") >= 0, False, True))
        Dim sQuery As String
        Dim sParam As String = Utility.GetParamValueFromQuery("", link, queryStart, bEncrypt).Replace("", "")
        sQuery = Common.DecryptDES(sParam, Utility.KeyArray(0), Utility.IVArray(0))
        Dim sAction As String = Utility.GetParamValueFromQuery("", sQuery, queryStart).ToLower().Trim()
        Dim sValue As String = HttpUtility.UrlDecode(Utility.GetParamValueFromQuery("", sQuery, queryStart)).Trim()

        If sAction = "" Then
            CreateDownloadItemInfo(sValue, "", "")
        ElseIf sAction = "" Then
            ShowMainForm(sValue)
        Else
            ShowNotSupportMessage()
        End If
    End Sub

    ''' <summary>
    ''' 开始分析app网站
    ''' </summary>
    ''' <param name="link"></param>
    ''' <param name="queryStart"></param>
    ''' <remarks></remarks>
    Private Sub AnalyseAppSite(ByVal link As String, ByVal queryStart As String)
        Dim sKey As String = ""
        Dim bEncrypt As Boolean = CBool(IIf(link.IndexOf("") >= 0, False, True))
        Dim sParam As String = Utility.GetParamValueFromQuery("", link, queryStart, bEncrypt).Replace("", "")
        If sParam.Length = 0 Then
            ShowAnalyseFailedMessage()
            Return
        End If
        If bgwAnalyseAppSite.IsBusy Then Return

        Dim sQuery As String = Common.DecryptDES(sParam, sKey, sKey)
        Dim sAppend As String = "" & Utility.GetParamValueFromQuery("", link, queryStart)
        Dim sUrl As String = Utility.GetParamValueFromQuery("", sQuery, queryStart)
        sUrl &= sAppend
        Dim sDiskUrl As String = Utility.GetParamValueFromQuery("", sQuery, queryStart)
        If sDiskUrl.Length > 0 Then
            sDiskUrl = HttpUtility.UrlDecode(sDiskUrl)
        End If
        Dim oArg As New KeyValuePair(Of String, String)(sUrl, sDiskUrl)

        RemoveHandler bgwAnalyseAppSite.DoWork, AddressOf bgwAnalyseAppSite_DoWork
        RemoveHandler bgwAnalyseAppSite.RunWorkerCompleted, AddressOf bgwAnalyseAppSite_RunWorkerCompleted
        AddHandler bgwAnalyseAppSite.DoWork, AddressOf bgwAnalyseAppSite_DoWork
        AddHandler bgwAnalyseAppSite.RunWorkerCompleted, AddressOf bgwAnalyseAppSite_RunWorkerCompleted
        bgwAnalyseAppSite.WorkerSupportsCancellation = True
        bgwAnalyseAppSite.RunWorkerAsync(oArg)
    End Sub

    ''' <summary>
    ''' 提示分析失败
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowAnalyseFailedMessage()
        If mShowingAnalyseMessage Then Return

        mShowingAnalyseMessage = True
        MessageBox.Show(CType(Me, tbBaseForm).Language.GetString(""), CType(Me, tbBaseForm).Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
        mShowingAnalyseMessage = False
    End Sub

    ''' <summary>
    ''' bgw开始分析app网站
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bgwAnalyseAppSite_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            '传过来的参数
            Dim oDisVal As KeyValuePair(Of String, String) = e.Argument
            Dim sHtml As String = Common.GetContentStringFromUrl(oDisVal.Key, System.Text.Encoding.UTF8, 20000).Trim()
            Dim sVal As String = ""

            Dim sDiskName As String = Utility.GetParamValueFromQuery("", sHtml, sVal)
            If Len(sDiskName) = 0 Then
                sHtml = Common.DecryptDES(sHtml, "", "")
                sDiskName = Utility.GetParamValueFromQuery("", sHtml, sVal)
            End If
            e.Result = New KeyValuePair(Of String, String)(sDiskName, oDisVal.Value)
        Catch ex As Exception
            KeLog(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' bgw处理完应用信息
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bgwAnalyseAppSite_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        Dim analyseResult As New KeyValuePair(Of String, String)
        Dim sYunDrive As String = ""
        Dim sAppUrl As String = ""
        Dim pageType As NetDiskSource

        Dim httpDownloadFile As Object = Nothing
        Dim downloadFileResult As Object

        analyseResult = e.Result
        sYunDrive = analyseResult.Key
        sAppUrl = analyseResult.Value
        If Len(sYunDrive) = 0 Then
            ShowAnalyseFailedMessage()
            Return
        End If

        pageType = GetSourceTypeFromNetdiskUrl(sYunDrive)
        If pageType <> NetDiskSource.Other Then
            downloadFileResult = CoreDownloadHelper.Instance(Me).Analyse115DownloadUrlForm(pageType, sYunDrive, CType(Me, tbBaseForm).Language, Me, "", "")

            httpDownloadFile = downloadFileResult
            CallByName(httpDownloadFile, "", CallType.Method)

            If CallByName(downloadFileResult, "", CallType.Get) = True Then
                CreateDownloadItemInfo(CStr(CallByName(httpDownloadFile, "", CallType.Get)), sAppUrl, sYunDrive)
                Return
            ElseIf CallByName(downloadFileResult, "", CallType.Get) = False Then
                Return
            End If
            httpDownloadFile = Nothing
        End If

        If sYunDrive.Contains("") Then
            CreateDownloadItemInfo(sYunDrive, sAppUrl, "")
        Else
            ShowMainForm(sYunDrive)
        End If

    End Sub

    ''' <summary>
    ''' 创建创建web下载任务
    ''' </summary>
    ''' <param name="url"></param>
    ''' <param name="appName"></param>
    ''' <param name="sourceUrl"></param>
    ''' <remarks></remarks>
    Private Sub CreateDownloadItemInfo(ByVal url As String, ByVal appName As String, ByVal sourceUrl As String)
        Dim oInfo As MultiThreadDownloadItemInfo
        Dim downloadingLeaf As tbTreeNode

        downloadingLeaf = CType(Me.MainTreeView.Nodes(""), tbTreeNode)
        If downloadingLeaf IsNot Nothing Then
            CType(downloadingLeaf, Control).Select()
        End If

        '建立新的下载任务
        oInfo = CheckDownloadClass.GetNewDownloadInfo(url, "", "", appName, False, "", sourceUrl)
        CheckDownloadClass.NewTask(False, CType(Me.GetService(GetType(MultiThreadDownload)), MultiThreadDownload), oInfo, "")

    End Sub

    ''' <summary>
    ''' 显示窗口
    ''' </summary>
    ''' <param name="e"></param>
    Private Sub ShowMainForm(ByVal url As String)
        Dim oWs As PluginWebSite = CType(Me.GetService(GetType(PluginWebSite)), PluginWebSite)
        If oWs IsNot Nothing Then
            '打开页面
            oWs.NavigateInTonbutui(url)
        End If

        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

        If Not CType(Me, Control).Visible Then
            CType(Me, Control).Visible = True
        End If

        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

    End Sub

    ''' <summary>
    ''' 提示不支持的操作
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowNotSupportMessage()
        MessageBox.Show(CType(Me, tbBaseForm).Language.GetString(""), CType(Me, tbBaseForm).Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Common.OpenExplorer("")
    End Sub

    ''' <summary>
    ''' cydiann相关处理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Private Sub AppPlugin(ByVal e As String, ByVal m As Boolean)

        If m Then
            If String.Compare(e, "1", True) = 0 Then
                mCloseByAppPlugin = True
                CType(Me, Form).Close()
                Return
            End If
        End If

        Me.CreatePkgInstallerRegister()

    End Sub

    ''' <summary>
    ''' plam动态库移除
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveLibPlam()
        Try
            Common.RemoveLibPlam()
        Catch ex As Exception
            KeLog(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' 检查PkgInstaller注册表
    ''' </summary>
    ''' <returns>注册表已存在，返回true；否则返回false</returns>
    ''' <remarks></remarks>
    Public Function CheckPkgInstallerRegisterExist() As Boolean

        Dim IsExist As Boolean = False

        Try
            Dim sSubKey As String = ""
            Dim sAppPath As String = ""
            Dim oRg As RegistryKey = Registry.ClassesRoot.OpenSubKey(".deb", True)
            If oRg IsNot Nothing AndAlso oRg.GetValue("") <> "" Then
                oRg.Close()
                Return IsExist
            End If
            If oRg IsNot Nothing Then oRg.Close()

            oRg = Registry.ClassesRoot.CreateSubKey("", True)
            If oRg Is Nothing Then Return IsExist

            sSubKey = CStr(oRg.GetValue("") & "")
            oRg.Close()
            oRg = Registry.ClassesRoot.OpenSubKey("", True)
            If oRg Is Nothing Then Return IsExist

            sAppPath = CStr(oRg.GetValue("") & "")
            If sSubKey = "" AndAlso sAppPath = "" & Folder.AppFolder & "" Then
                IsExist = True
            End If

            oRg.Close()

        Catch ex As Exception
        End Try

        Return IsExist
    End Function

    ''' <summary>
    ''' 检查itunes的register连接是否创建
    ''' </summary>
    ''' <returns>存在返回true；不存在返回false</returns>
    ''' <remarks></remarks>
    Public Function CheckiTunesRegisterExist() As Boolean

        Dim IsExist As Boolean = False

        Try
            Dim sSubKey As String = ""
            Dim sAppPath As String = ""
            Dim oRg As RegistryKey
            oRg = Registry.ClassesRoot.OpenSubKey("", True)
            If oRg IsNot Nothing AndAlso oRg.GetValue("") <> "" Then
                oRg.Close()
                Return IsExist
            End If
            If oRg IsNot Nothing Then oRg.Close()

            oRg = Registry.ClassesRoot.OpenSubKey("", True)
            If oRg Is Nothing Then Return IsExist

            sSubKey = CStr(oRg.GetValue("") & "")
            oRg.Close()
            oRg = Registry.ClassesRoot.OpenSubKey("", True)
            If oRg Is Nothing Then Return IsExist

            sAppPath = CStr(oRg.GetValue("") & "")
            If sSubKey = "applications.itunes.exe" Then
                If sAppPath.ToLower().Contains("") Then IsExist = True
            End If

            oRg.Close()

        Catch ex As Exception
        End Try
        Return IsExist
    End Function

End Class

End Namespace
