' Declares the fields of a Windows Forms form derived from tbBaseGuiForm: three tbListView lists,
' each paired with a small and a large ImageList, a FileSystemWatcher, preview images, a brush and
' pen, and state kept between calls. Dispose releases the component container, then defers to the
' base class.
Imports System.ComponentModel
Imports Welmero.Components
Imports System.IO
Imports Welmero.Device

Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class LocalWallpaperForm
    Inherits tbBaseGuiForm

#Region "private variables"
    ''' <summary>
    ''' May stay Nothing, which is why Dispose checks it before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this separator's events.
    ''' </summary>
    Friend WithEvents tssLook As System.Windows.Forms.ToolStripSeparator
    Private mApp As IApplication
    Private lvwLocalWallpaper As tbListView
    Private imLocalList As System.Windows.Forms.ImageList
    Private imLocalLargeList As System.Windows.Forms.ImageList
    Private lvwiPhoneWallpaper As tbListView
    Private imiPhoneList As System.Windows.Forms.ImageList
    Private imiPhoneLargeList As System.Windows.Forms.ImageList
    Private lvwiPadWallpaper As tbListView
    Private imiPadList As System.Windows.Forms.ImageList
    Private imiPadLargeList As System.Windows.Forms.ImageList

    Private mFileSystemWatcher As System.IO.FileSystemWatcher

    Private _dragImage1 As Object
    Private _dragImage As Object
    Private _bgImage As Object

    Private _PadDelImage As Object
    Private _currentPath As String
    Private mDeviceManager As IMobileDeviceManager
    Private tsSeparator1 As System.Windows.Forms.ToolStripSeparator

    Private weiBoPlugin As PluginSinaWeiBo    '微博插件

    Private iphonePreview As Image
    Private iphone4Preview As Image
    Private ipadPreview As Image
    Private bDwBrush As SolidBrush
    Private mPen As Pen

    Private BtnRefreshSize As Size
    Private picWallpaperSize As Size
    Private isLoadWallpaper As Boolean

    Private cacheold As WallpaperItem
    ''' <summary>
    ''' As a Dictionary it holds at most one Boolean per WallpaperItem.
    ''' </summary>
    Private _currentItems As Dictionary(Of WallpaperItem, Boolean)
    Private _canDelete As Boolean
#End Region

#Region "Dispose"
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in every case so tbBaseGuiForm can release its own resources.
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
End Namespace
