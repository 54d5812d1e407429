' Hosts an embedded browser that shows an online wallpaper catalog and turns its download links
' into queued download tasks. The first time this form's tree node is selected and checked, the
' catalog address is filled in with the connected device's screen class, loaded, and added as a
' tab page. Navigations whose address contains the download marker are cancelled and handed to
' DownLoad, which builds a task from the link's query parameters. The toolbar's home, next,
' previous and refresh buttons drive the same browser. InitControls reads app, so app must be set
' before it runs.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class WallpaperForm
    Inherits tbBaseGuiForm
    Private app As IApplication

    Private downLoadManager As IPluginDownloadManager
    ''' <summary>
    ''' Guards the one-time setup in app_SelectedIndexChanged, so the catalog address is formatted
    ''' only once.
    ''' </summary>
    Private isSelected As Boolean = False

    Private WebBrowser1 As tbWebBrowserEx

    ''' <summary>
    ''' Catalog address template; after the first selection it holds the formatted address that the
    ''' home button reloads.
    ''' </summary>
    Private PreWallpaperObj As Object
    Private DownloadTag As Object
    Private WelmeroResourceFolder As Object
    Private WpTmpDir As Object
    Private ThemeDir As Object
    Private DownloadTmpDirectory As Object

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.CanbeMove = False
        Me.Language = app.Language

        ' The download manager is fetched here because DownLoad queues every task through it.
        Me.downLoadManager = CType(app.GetService(GetType(IPluginDownloadManager)), Welmero.Components.IPluginDownloadManager)

        Call Folder.CheckFolder(CStr(Me.WpTmpDir))
        Call Folder.CheckFolder(CStr(Me.ThemeDir))

        Call Folder.CheckFolder(CStr(Me.DownloadTmpDirectory))
    End Sub

    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
        Dim UrlString As String = e.Url.ToString

        ' Any address containing the marker becomes a download, and cancelling keeps the browser
        ' on the catalog page.
        If UrlString.IndexOf(Me.DownloadTag) >= 0 Then
            Call Me.DownLoad(UrlString)
            e.Cancel = True
            Return

        End If

    End Sub


    Private Sub WebBrowser1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs)
        ' Runs after each completed navigation so the toolbar's next and previous buttons match
        ' the browser history.
        Me.pnlMain.tbBarWebButtonsNextEnable = Me.WebBrowser1.CanGoForward
        Me.pnlMain.tbBarWebButtonsPreviousEnable = Me.WebBrowser1.CanGoBack
    End Sub

    Private Sub DownLoad(ByVal downloadfilepath As String)
        Dim tmp As MultiThreadDownloadItemInfo
        Dim t As String
        If String.IsNullOrEmpty(downloadfilepath) Then
            Exit Sub
        End If

        tmp = New MultiThreadDownloadItemInfo
        ' The real file address is read from the link's query parameter, and the local name comes
        ' from it only for its extension.
        tmp.Url = Utility.GetParamValueFromQuery("DonwloadUrl", downloadfilepath)
        tmp.Name = Me.GetLocalFileName(tmp.Url)
        ' When FileSize is missing or not numeric, CInt fails and such a link queues no task.
        Dim size As Integer
        Try
            size = CInt(Utility.GetParamValueFromQuery("FileSize", downloadfilepath))
        Catch ex As InvalidCastException
            Exit Sub
        Catch ex As OverflowException
            Exit Sub
        End Try
        ' FileSize picks the resolution subfolder, for example 2 gives "\640_960\" and 0 gives an
        ' empty name.
        t = Me.GetCateDic(size)

        tmp.SavePath = CStr(Me.WelmeroResourceFolder & t & "\")

        Select Case System.IO.Path.GetExtension(tmp.Name)
            ' Only a .thm extension marks a theme; anything else is stored as an ordinary
            ' resource.
            Case ".thm"
                tmp.Type = ResourceType.Theme
            Case Else
                tmp.Type = ResourceType.Other
        End Select

        tmp.Category = t
        tmp.Class = ResourceClass.Wallpaper
        tmp.Description = Utility.GetParamValueFromQuery("name", downloadfilepath, "&", True)
        Me.downLoadManager.NewTask(tmp)
    End Sub

    Private Sub app_SelectedIndexChanged(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs)
        ' Unchecking a node also raises this event, and it is ignored.
        If CType(e.Node, RadioButton).Checked = False Then
            Exit Sub
        End If

        ' Setup runs only while this form's node is selected, and only the first time.
        If Me.app.MainTreeView.SelectedNode.Name <> Me.Name OrElse Me.isSelected = True Then
            Exit Sub
        End If
        Me.isSelected = True

        ' The {0} placeholder becomes the device class, such as "retina", or empty when none is
        ' connected.
        Me.PreWallpaperObj = String.Format(Me.PreWallpaperObj, Me.GetDeviceType())
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.ShowLoadingWait = False
        Me.WebBrowser1.Dock = DockStyle.Fill
        ' The browser's name doubles as the key used to add the tab page and select it below.
        Me.WebBrowser1.Name = Me.PreWallpaperObj
        Me.WebBrowser1.ShowNavigateErrorPage = True
        Me.WebBrowser1.Navigate(Me.PreWallpaperObj)

        ' Removing before adding keeps exactly one handler attached.
        RemoveHandler Me.WebBrowser1.Navigating, AddressOf Me.WebBrowser1_Navigating
        AddHandler Me.WebBrowser1.Navigating, AddressOf Me.WebBrowser1_Navigating

        RemoveHandler Me.WebBrowser1.Navigated, AddressOf Me.WebBrowser1_Navigated
        AddHandler Me.WebBrowser1.Navigated, AddressOf Me.WebBrowser1_Navigated

        pnlMain.Pages.Add(New tbTabPanelPage(Me.PreWallpaperObj, Language.GetString("推荐"), WebBrowser1, False))
        Me.pnlMain.SelectedPage = pnlMain.Pages(WebBrowser1.Name)
    End Sub

    Private Function GetLocalFileName(ByVal url As String) As String
        Dim fileName As String = String.Empty
        ' Appending an empty string turns a Nothing extension into an empty one.
        Dim ext As String = System.IO.Path.GetExtension(url) & ""
        ' The file keeps the address's extension (.thm for a theme, the picture's for a
        ' wallpaper), so the local wallpaper page finds it.
        fileName = Now.ToString("yyyyMMddHHmmssfff") & ext
        Return fileName
    End Function

    Private Function GetCateDic(ByVal size As Integer) As String
        Select Case size
            Case 0
                Return ""
            Case 1
                ' Only codes 1 and 2 map to a subfolder; all other values put the file directly in
                ' the resource folder.
                Return "\320_480\"
            Case 2
                Return "\640_960\"
            Case 3
                Return ""
            Case Else
                Return ""
        End Select

    End Function

    Private Function GetDeviceType() As String
        Dim result As String
        Dim manager As IMobileDeviceManager = CType(app.GetService(GetType(IMobileDeviceManager)), IMobileDeviceManager)
        result = ""
        If manager.ConnectedDevices.Count > 0 Then
            ' Only the most recently connected device is considered.
            Dim productType As String = manager.ConnectedDevices(manager.ConnectedDevices.Count - 1).ProductType.ToLower
            If productType.StartsWith("ipad") Then
                result = ""
            ElseIf (productType.StartsWith("iphone") AndAlso Val(productType.Substring(6)) >= 3) OrElse (productType.StartsWith("ipod") AndAlso Val(productType.Substring(4)) >= 4) Then
                result = "retina"
            Else
                result = "normal"
            End If
        End If
        Return result
    End Function

    Private Sub WebHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlMain.WebHome
        ' Reloads the formatted catalog address rather than the browser's own home page.
        Me.WebBrowser1.Navigate(Me.PreWallpaperObj)
    End Sub

    Private Sub WebNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlMain.WebNext
        Me.WebBrowser1.GoForward()
    End Sub

    Private Sub WebPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlMain.WebPrevious
        Me.WebBrowser1.GoBack()
    End Sub

    Private Sub WebRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlMain.WebRefresh
        Me.WebBrowser1.Refresh()
    End Sub
End Class
End Namespace
