' Prepares this form's controls by running the base setup, then assigning the border and shadow
' images from resources, creating a separator, disabling the import button and building the menu
' last.
Imports System.IO
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmWallpaperLocal : Inherits frmDeviceBase

    Private tssImportTo As System.Windows.Forms.ToolStripSeparator
    
    Private mImgSelectedIcon As Image
    Private mImgWallpaperBg As Image
    Private mPhotoForm As frmPhoto
    ''' <summary>
    ''' Shared, so every instance of this form uses one watcher object.
    ''' </summary>
    Public Shared FileWatcher As New System.IO.FileSystemWatcher

    Public Property photoForm As frmPhoto
        Get
            Return mPhotoForm
        End Get
        Set(value As frmPhoto)
            mPhotoForm = value
        End Set
    End Property
    
    Protected Overrides Sub InitControls()
        ' Runs first, so the image and button settings below are applied after the base setup.
        MyBase.InitControls()
        imageBorder = My.Resources.Resources.wallpaper_selected_icon
        imageShadow = My.Resources.Resources.wallpaper_bg

        tssImportTo = New System.Windows.Forms.ToolStripSeparator()
        btnImportTo.Enabled = False

        Me.InitMenu()
    End Sub

End Class
End Namespace
