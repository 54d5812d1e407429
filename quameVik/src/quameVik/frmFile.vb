' Prepares the file form for a device: when one is connected, it takes the device's default AFC
' handle, points the cache folder at a per-device subfolder, and runs the setup steps in a fixed
' order. Otherwise it shows the connecting control instead.
#Region "Imports"

Imports System
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Imports System.Windows.Forms

#End Region

Namespace quameVik

Partial Public Class frmFile
    Inherits frmFileBase


    Public Sub New(ByVal application As Welmero.Components.IApplication, ByVal device As Welmero.Device.iPhoneDevice, ByVal type As FileFormType)
        ' Passes Nothing as the fourth argument of the longer constructor.
        MyClass.New(application, device, type, Nothing)
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Try
            If Not mDevice Is Nothing AndAlso mDevice.IsConnected Then
                miTunesFileSharingAfc = mDevice.DefaultAfcHandle
                ' Appends the device identifier so each device gets its own cache subfolder.
                RemoteipalCacheFolder = tbFileHelper.CombinePath(RemoteipalCacheFolder, mDevice.Identifier)
                Welmero.CoreFoundation.Folder.CheckFolder(RemoteipalCacheFolder)
                InitLayout()
                InitDocumentsFolder()
                InitFileView()
                DataBase = MusicDB.Instance()
                InitStyle(True)
                InitAFC()
            Else
                ShowConnectingDeviceControl()
                ' Leaving here also skips the loading-image setup below.
                Exit Sub
            End If
        Catch ex As Exception
            ' Failures are only logged, so the loading image is still set afterwards.
            Common.Log(ex.ToString)
        End Try

        If IsIphone Then
            pbLoading.Image = My.Resources.gif_loading_24
            Common.SetImageLocation(picLoading, My.Resources.gif_loading_24)
        End If

    End Sub


End Class

End Namespace
