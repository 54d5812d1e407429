' Prepares the site form by creating its cache folder, adding a search tree node, applying a
' stylesheet (falling back to the Android-phone variant) and launching an online search thread,
' and reloads script in every registered browser on device connect.
Imports System.Threading
Imports System.Data
Imports System.Web
Imports System.Text
Imports System.IO
Imports Welmero.CoreFoundation
Imports quameVik.Android
Imports Welmero.Device
Imports Welmero.Device.Extension
Imports Welmero.Components
Imports quameVik.Localize

Namespace quameVik
    Partial Public Class frmSite
        Inherits frmDeviceBase

        ''' <summary>
        ''' Browsers keyed by string; OnConnect reaches each one through Values.
        ''' </summary>
        Private pWebItems As Dictionary(Of String, tbWebBrowserEx)


        Private WithEvents dgvMusic As Welmero.Components.tbDataGridView
        Private WithEvents mPanelTab As tbTabPanel
        Private mSearchNode As tbTreeNode
        Private gCacheFolder As String
        Private gSearchThread As Thread

        Public Overrides Sub OnConnect(ByVal device As iPhoneDevice)
            MyBase.OnConnect(device)

            For Each w As tbWebBrowserEx In Me.pWebItems.Values
                ' The argument is True when either Cydia is installed or the device is jailbroken.
                w.ReloadJs(device.InstallCydia Or device.Jailbreaked)
            Next

        End Sub

        Protected Overrides Sub InitControls()

            MyBase.InitControls()

            gCacheFolder = Path.Combine(Folder.CacheFolder, "Site")
            Folder.CheckFolder(gCacheFolder)
            InitComponents()
            mSearchNode = tvwDevice.Nodes.Search(Pub.GetString(PubTextKey.ProgramOnline), PubTextKey.Search, True)

            ' The Android-phone stylesheet applies only when InitCss returns False.
            If Not InitCss() Then
                InitCssWithAndroidPhone()
            End If

            gSearchThread = New Thread(AddressOf SearchOnline)
            With gSearchThread
                ' A background thread does not keep the process alive after the form's application
                ' exits.
                .IsBackground = True
                .Start()
            End With

        End Sub
    End Class
End Namespace
