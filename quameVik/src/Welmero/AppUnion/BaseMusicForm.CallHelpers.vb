' Shared helpers that take loosely typed Object arguments, cast each one to a concrete type with
' CType, and forward the call to a single member, returning that member's result where it has one.
' If an argument has the wrong runtime type, InvalidCastException is raised before the call.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.Drawing.Imaging
Imports System.Data.SQLite
Namespace Welmero.AppUnion
Partial Public Class BaseMusicForm
    Inherits tbBaseGuiForm

    Friend Shared Function UpdateMusicMp3Info(ByVal db As Object, ByVal info As Object) As Boolean
        ' Returns whatever the MusicDB update reports, and info must be a MusicInfo.
        Return CType(db, MusicDB).Update_MusicInfo_Mp3Info(CType(info, MusicInfo))
    End Function

    Friend Shared Sub InvokeMusicModHandler(ByVal handler As Object, ByVal sender As Object, ByVal info As Object)
        ' Only info is cast, and sender is passed through unchanged.
        CType(handler, MuiscModHandler).Invoke(sender, CType(info, MusicInfo))
    End Sub

    Friend Shared Sub ShowTipsForm(ByVal form As Object, ByVal message As Object)
        ' CStr converts non-string messages, so any value that can convert is accepted.
        CType(form, TipsForm).ShowForm(CStr(message))
    End Sub

    Friend Shared Sub CallProcessRefresh(ByVal form As Object)
        ' Because this method is Shared, ProcessRefresh runs on the given form, not on any current
        ' instance.
        CType(form, BaseMusicForm).ProcessRefresh()
    End Sub

    Friend Shared Sub SetSelectedTreeNode(ByVal tree As Object, ByVal node As Object)
        CType(tree, tbTreeView).SelectedNode = CType(node, tbTreeNode)
    End Sub

    Friend Shared Function IsGroupRow(ByVal row As Object) As Boolean
        Return CType(row, tbDataGridViewRow).isGroup
    End Function

    Friend Shared Function IsRowVisible(ByVal row As Object) As Boolean
        Return CType(row, tbDataGridViewRow).Visible
    End Function

    Friend Shared Function IsRowSelected(ByVal row As Object) As Boolean
        ' Casts to the base DataGridViewRow, so any grid row works here, unlike the
        ' tbDataGridViewRow checks above.
        Return CType(row, DataGridViewRow).Selected
    End Function

    Private Delegate Sub ShowMessageHandler(ByVal p0 As String)
    ''' <summary>
    ''' Public, unlike the other delegate types declared here.
    ''' </summary>
    Public Delegate Sub UpdateListViewHandler(ByVal item As ListViewItem, ByVal img As Image, ByVal strImgkey As String)
    Private Delegate Sub NoArgumentHandler()
    Private Delegate Sub SetTextHandler(ByVal p0 As String)
    Private Delegate Sub SetFlagHandler(ByVal p0 As Boolean)

End Class
End Namespace
