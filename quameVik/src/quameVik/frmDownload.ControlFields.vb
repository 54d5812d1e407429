' Declares this partial form's controls as WithEvents fields (tbButton instances, a tbSearch box
' and two menu items) plus a component container. WithEvents lets methods elsewhere in the class
' handle these controls' events through Handles clauses, and each field stays Nothing until it is
' assigned.
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmDownload
    Inherits tbBaseGuiForm

#Region "组件声明"
#Region "顶部菜单"

    Private WithEvents btnStop As tbButton
    Private WithEvents btnDelete As tbButton
#Region "状态"
    Private WithEvents txtSearch As tbSearch
#End Region
#Region "消息提示"
    Private WithEvents btn_Visible As tbButton
#End Region
#Region "排序"
    Private WithEvents btnMoveUp As tbButton
    Private WithEvents btnMoveDown As tbButton
#End Region
#Region "开始"
    Private WithEvents btnStart As tbButton
#End Region
#End Region
#Region "主体"
#End Region
#Region "底部"

    Private WithEvents btnApp As tbButton
    Private WithEvents btnWallpaper As tbButton
    Private WithEvents btnRingtone As tbButton
    Private WithEvents btnMusic As tbButton

    Private WithEvents btnOpen As tbButton
#End Region
#Region "菜单"
    Private WithEvents tsmiOpenExplorer As ToolStripMenuItem
    Private WithEvents tsmiDeleteItem As ToolStripMenuItem
#End Region

    ''' <summary>
    ''' Components added to this container are disposed together when the container itself is
    ''' disposed.
    ''' </summary>
    Private container As System.ComponentModel.IContainer
#End Region

End Class
End Namespace
