' Prepares the page by taking its language from the app, subscribing to the app's shared
' downloader events and placing the task grid in the main panel.
Option Strict Off
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class PageSoftware
        Inherits tbBaseGuiForm

        Private app As IApplication
        Private _HanlerDownload As MultiThreadDownload

        Public Event DownloadAdd As DownloadAddHandler
        Public Event DownloadUpdate As DownloadUpdateHandler

        Protected Overrides Sub InitControls()
            MyBase.InitControls()

            Me.CanbeMove = False
            ' The app field must be set before this runs, or this line throws.
            Me.Language = Me.app.Language

            ' With Option Strict Off, the lookup result is converted to MultiThreadDownload at run
            ' time.
            _HanlerDownload = app.GetAttacherbyFeatures(GetType(MultiThreadDownload))
            ' Removing each handler before adding it keeps a single subscription if InitControls
            ' runs again.
            RemoveHandler _HanlerDownload.TaskChanged, AddressOf OnTaskDelete
            AddHandler _HanlerDownload.TaskChanged, AddressOf OnTaskDelete
            RemoveHandler _HanlerDownload.DownloadCompleted, AddressOf OnSoftwareDownloaded
            AddHandler _HanlerDownload.DownloadCompleted, AddressOf OnSoftwareDownloaded

            Me.InitDataGridView(Me.dgvTask)
            Me.pnlMain.Controls.Add(Me.dgvTask)
        End Sub

    End Class
End Namespace
