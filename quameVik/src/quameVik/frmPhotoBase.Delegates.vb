' Declares the delegate types of the partial frmPhotoBase class, which derives from frmFileBase;
' each one fixes the signature a method must match to be bound and called through it.
Imports System.Web
Imports SharePodLib.Parsers
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmPhotoBase
    Inherits frmFileBase

    Private Delegate Sub ProgressHandler(ByVal strFileName As String, _
            ByVal longFinish As Long, _
            ByVal longTotal As Long, _
            ByVal action As ProgressAction)

    ''' <summary>
    ''' lstLvwItem is passed ByRef, so a method bound here can replace the caller's list variable
    ''' itself, unlike the ByVal list in AddItemToListViewHandler below.
    ''' </summary>
    Private Delegate Sub ListViewItemsHandler(ByVal lvw As ListView, _
            ByRef lstLvwItem As List(Of ListViewItem))

    Protected Delegate Sub AddItemToListViewHandler(ByVal lvw As ListView, _
            ByVal lstLvwItem As List(Of ListViewItem), _
            ByVal blnCheckExist As Boolean, _
            ByVal blnClearItems As Boolean)

    Private Delegate Sub UpdateStatusHandler(ByVal blnEnable As Boolean)

    Private Delegate Sub NoArgumentHandler()

    Protected Delegate Sub SetListViewSelectedhandler(ByVal strFilePath As String)

    Public Delegate Sub SetTotalCountHandler(ByVal count As Integer)

    Protected Delegate Sub UpdateThumbnailHandler(ByVal objListView As Object)

    Private Delegate Sub UpdateItemsCountHandler(ByVal total As Integer)

End Class

End Namespace
