' Declares the private delegate types that the photo form uses to hold method references, plus the
' argument object that carries folder-creation settings. Each delegate fixes a parameter list and
' return type, so any method bound to it must match that signature exactly.
Imports SharePodLib.Parsers.Artwork
Imports SharePodLib.Exceptions
Imports SharePodLib
Imports System.Windows.Forms
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.Utility
Imports Welmero.Device
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmPhoto
    Inherits frmPhotoBase

    Private Delegate Sub UpdateUIHandler()
    Private Delegate Function AddAlbumItemNodeHandler(ByVal item As AlbumItem) As tbTreeNode
    Private Delegate Function CreateFolderHandler(ByVal args As CreateFolderEventArgs) As Boolean
    Private Delegate Sub LoadCompletedHandler()
    Private Delegate Sub UpdateThumbnailHandler(ByVal obj As Object)
    ''' <summary>
    ''' The three lists are passed separately, so a bound method receives each list as its own
    ''' argument.
    ''' </summary>
    Private Delegate Sub UploadCompletedHandler(ByVal index As Integer, ByVal listNewItems As List(Of ListViewItem), ByVal listNewItemsMov As List(Of ListViewItem), ByVal listUploadFailFiles As List(Of String))
    Private Delegate Sub SelectNodeHandler(ByVal node As tbTreeNode)
    Private Delegate Function AddImageAlbumNodeHandler(ByVal album As ImageAlbum) As tbTreeNode
    Private Delegate Sub SetStatusHandler(ByVal value1 As Boolean, ByVal value2 As Boolean)
    Private Delegate Sub ProgressHandler(ByVal value1 As Integer, ByVal value2 As Integer)

End Class

''' <summary>
''' Only WallpaperLoad starts as True; every other property starts at its type's default unless set.
''' </summary>
Public Class CreateFolderEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Folders has no initializer, so it is Nothing until a caller assigns a dictionary.
    ''' </summary>
    Public Property Folders As Dictionary(Of String, List(Of String))
    Public Property ShowCreatePhotoLibMessage As Boolean
    Public Property WallpaperLoad As Boolean = True
    Public Property Count As Integer
    Public Property OrderbyTime As Boolean = False

    Public Property CreatePhotoLib As Boolean = False
End Class

End Namespace
