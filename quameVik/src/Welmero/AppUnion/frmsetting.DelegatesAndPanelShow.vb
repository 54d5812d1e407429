' Declares the delegate signatures that the settings form uses to rebind its app list and app
' items and to load packages, plus an enum that numbers its setting panels.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class frmsetting
    Inherits Welmero.Components.tbBaseGuiForm

#Region "更新应用"

    Private Delegate Sub ReBindAppListHandler(lstPackages As List(Of PackageInfo), path As String)

    ''' <summary>
    ''' Values are fixed explicitly from 0 to 5 with an Integer base, so integer casts map to these
    ''' panels.
    ''' </summary>
    Public Enum PanelShow As Integer
        ''' <summary>
        ''' 常规
        ''' </summary>
        Common = 0
        ''' <summary>
        ''' 音乐
        ''' </summary>
        Music = 1
        ''' <summary>
        ''' 同步歌词
        ''' </summary>
        Lyrics = 2
        ''' <summary>
        ''' 应用
        ''' </summary>
        App = 3
        ''' <summary>
        ''' 删除软件
        ''' </summary>
        SoftRemove = 4
        ''' <summary>
        ''' 网盘传输
        ''' </summary>
        NetDisk = 5
    End Enum

    ''' <summary>
    ''' The image type and update state are passed as plain Integers, not as typed enums.
    ''' </summary>
    Private Delegate Sub ReBindAppItemHandler(pkg As PackageInfo, imgType As Integer, imgUpdate As Integer, path As String)

    ''' <summary>
    ''' Because the reader is passed ByRef, a target method can replace the caller's reader
    ''' variable.
    ''' </summary>
    Private Delegate Function LoadPackagesHandler(ByRef reader As quameVik.ApplePackageReader) As Dictionary(Of String, PackageInfo)

#End Region

End Class
End Namespace
